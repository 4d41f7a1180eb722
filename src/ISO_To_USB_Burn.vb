' Formats the USB drive chosen on the ISO_To_USB form and then copies the image path read from
' User.ini onto it, reporting progress in lblSpeed, Loader and PB1. The drive letter is captured
' once in chosenDrive when the form is created, and every later step uses it. Load starts the
' USB_Format timer. Its tick formats the volume through WMI, with a retry and then a fallback to
' the format command. A successful WMI format starts the USB_Creat timer, whose tick runs a
' diskpart script, then xcopy, and finally enables Button1, which saves settings and exits.
Imports System.IO
Imports Microsoft.Win32
Imports System.Diagnostics
Imports System.Text.RegularExpressions
Imports System.Net
Imports System.Net.Mail
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Management

Public Class ISO_To_USB_Burn

    Private WithEvents downloader As New System.Net.WebClient
    ''' <summary>
    ''' The WMI query matches Win32_DeviceChangeEvent type 2 (device arrival) and type 3 (device
    ''' removal).
    ''' </summary>
    Private WithEvents USBWatcher As New ManagementEventWatcher("SELECT * FROM Win32_DeviceChangeEvent WHERE EventType = 2 or EventType = 3")
    Dim virtualBoxPath As String = "C:\Program Files\Oracle\VirtualBox\VirtualBox.exe"
    ' Taken when ISO_To_USB opens this form, before ISO_To_USB closes and its CB1 is gone.
    Private ReadOnly chosenDrive As String = ISO_To_USB.CB1.Text
    Public Declare Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    Public Declare Sub SetData Lib "..\\LIB\\UnmgdLib.dll" (ByVal x As Int16, ByVal o As Object)
    ''' <summary>
    ''' Divides by 1024 until the value drops below 1024, rounding to two decimals each step, and
    ''' picks the matching unit. Example: 1536 gives CLng(153.6... no, 100*1536/1024 = 150)/100 =
    ''' 1.5 and i = 1, so the result is "1.5 KB".
    ''' </summary>
    Public Function ToFuzzyByteString(ByVal bytes As Long) As String
        Dim dblSByte As Double = bytes
        Dim ByteSize As String() = {"{0} bytes", "{0} KB", "{0} MB", "{0} GB", "{0} TB", "{0} PB", "{0} EB"}
        Dim i As Integer = 0
        ' A Long stays under 8 EB, so at most six divisions run and i never leaves the array.
        Do While (i < ByteSize.Length) AndAlso (dblSByte >= 1024.0)
            dblSByte = CLng(100.0 * dblSByte / 1024.0) / 100.0
            i = (i + 1)
        Loop
        Return String.Format(ByteSize(i), dblSByte)
    End Function
    Public Function INI_ReadValueFromFile(strSection As String, strKey As String, strDefault As String,
                                          strFile As String) As String
        ' A buffer of 1024 spaces receives the value. GetPrivateProfileString returns how many
        ' characters it copied, so the Substring cuts off the unused padding; longer values come
        ' back truncated.
        Dim strTemp As String = Space(1024)
        Dim intLength As Integer
        intLength = INIDatei.GetPrivateProfileString(strSection, strKey, strDefault, strTemp, strTemp.Length, strFile)
        Return strTemp.Substring(0, intLength)
    End Function

    Private Declare Function GetDriveType Lib "Kernel32" _
  Alias "GetDriveTypeA" (ByVal nDrive As String) As Long

    Private Declare Function GetLogicalDriveStrings Lib "Kernel32" _
      Alias "GetLogicalDriveStringsA" (ByVal nBufferLength As Long, _
      ByVal lpBuffer As String) As Long
    Private Sub ISO_To_USB_Burn_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Each step has its own Try, so a failing message, timer or region does not stop the steps
        ' after it.
        Try
            MsgBox("USB: (" & ISO_To_USB.CB1.Text & ") Wurde Ausgewählt.", vbInformation, "Status")


        Catch ex As Exception

        End Try

        Try
            ' The format work runs on the timer's first tick, which comes after Load has returned,
            ' rather than inside Load.
            USB_Format.Start()


        Catch ex As Exception

        End Try

        Try


            ' Builds a rounded rectangle clockwise from the top-left corner, using a 10 by 10
            ' pixel arc square at each corner joined by straight edges. Setting it as Region clips
            ' Panel1 to that shape.
            Dim Radius As Integer = 5
            Dim grPath As New GraphicsPath
            grPath.StartFigure()
            grPath.AddArc(New Rectangle(0, 0, Radius * 2, Radius * 2), 180, 90)
            grPath.AddLine(Radius, 0, Panel1.Width - Radius, 0)
            grPath.AddArc(New Rectangle(Panel1.Width - Radius * 2, 0, Radius * 2, Radius * 2), -90, 90)
            grPath.AddLine(Panel1.Width, Radius, Panel1.Width, Panel1.Height - Radius)
            grPath.AddArc(New Rectangle(Panel1.Width - Radius * 2, Panel1.Height - Radius * 2, Radius * 2, Radius * 2), 0, 90)
            grPath.AddLine(Panel1.Width - Radius, Panel1.Height, Radius, Panel1.Height)
            grPath.AddArc(New Rectangle(0, Panel1.Height - Radius * 2, Radius * 2, Radius * 2), 90, 90)
            grPath.CloseFigure()
            Panel1.Region = New Region(grPath)


        Catch ex As Exception

        End Try


    End Sub

    Private Sub USB_Format_Tick(sender As Object, e As EventArgs) Handles USB_Format.Tick
        Try
            ' Stopping first makes the handler run only once, even though the timer would keep
            ' ticking.
            USB_Format.Stop()
            lblSpeed.Text = "USB wird Formatiert ..."

            ' "E:\" becomes "E:", the form Win32_Volume.DriveLetter compares against. First throws
            ' when no volume matches, which sends control to the retry below.
            Dim driveLetter As String = chosenDrive.TrimEnd("\"c)
            Dim driveInfo As ManagementObject = New ManagementObjectSearcher(String.Format("SELECT * FROM Win32_Volume WHERE DriveLetter = '{0}'", driveLetter)).Get().Cast(Of ManagementObject)().First()


            ' Vorhandene Format-Methode aufrufen
            driveInfo.InvokeMethod("Format", New Object() {"NTFS", True, 4096, "USB_DRIVE", False})
            ' Reached only if Format returned without throwing; of the fallback paths, only the
            ' WMI format starts the copy step too.
            USB_Creat.Start()
        Catch ex As Exception
            ' The error text stays in place only briefly, because the retry replaces it at once.
            Loader.Visible = False

            lblSpeed.Text = "Fehler: USB konnte nicht Formatiert werden (" & chosenDrive & ")."
            Try
                Loader.Visible = True

                lblSpeed.Text = "USB wird Formatiert (" & chosenDrive & ") ..."

                ' Laufwerksinformationen abrufen
                Dim driveInfo As ManagementObject = New ManagementObjectSearcher(
String.Format("SELECT * FROM Win32_Volume WHERE DriveLetter = '{0}'", chosenDrive.TrimEnd("\"c))).Get().Cast(Of ManagementObject)().First()

                ' Überprüfen, ob das Laufwerk bereits formatiert ist
                Dim fileSystem As String = DirectCast(driveInfo.Properties("FileSystem").Value, String)

                ' Only NTFS, the file system it would be formatted to, throws; any other, empty or
                ' missing value lets the format go ahead.
                If Not String.IsNullOrEmpty(fileSystem) AndAlso fileSystem.ToUpper().Equals("NTFS") Then
                    ' Throwing here skips the WMI format and falls through to the format-command
                    ' path.
                    Throw New Exception("Das USB-Laufwerk ist bereits formatiert oder nicht formatierbar.")
                End If

                ' Das USB-Laufwerk formatieren
                Dim retVal As System.Object = driveInfo.InvokeMethod("Format", New Object() {"NTFS", True, 4096, "USB_DRIVE", False})

                ' Überprüfen, ob die Formatierung erfolgreich war
                If Convert.ToInt32(retVal) <> 0 Then
                    Throw New Exception("Das Formatieren des USB-Laufwerks war nicht erfolgreich.")
                End If

                ' Erfolgreich formatiert

                ' Ausgabe der Meldung
                MessageBox.Show("Das USB-Laufwerk wurde erfolgreich formatiert.", "Erfolg", MessageBoxButtons.OK, MessageBoxIcon.Information)
                USB_Creat.Start()


            Catch ex1 As Exception
                Try
                    ' Only a bare drive letter such as "E:" or "E:\" is passed to the format
                    ' command, so no other text reaches the shell line.
                    If Regex.IsMatch(chosenDrive, "^[A-Za-z]:\\?$") Then
                        Shell("Format " & chosenDrive, AppWinStyle.MinimizedFocus)
                    End If

                Catch ex2 As Exception
                    Loader.Visible = False

                    ' Shows the message of the first exception, and only when starting the shell
                    ' command itself fails.
                    MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try
            End Try
        End Try

    End Sub

    Private Sub USB_Creat_Tick(sender As Object, e As EventArgs) Handles USB_Creat.Tick
        Try
            USB_Creat.Stop()
            lblSpeed.Text = "Windows wird installiert ..."
            ' Pfad zur ISO-Datei auslesen
            Dim isoFilePath As String = INI_ReadValueFromFile("User", "Image", "", ".\User.ini")

            ' Laufwerksbuchstabe des gewählten USB-Sticks (E aus E:\)
            Dim usbDriveLetter As String = chosenDrive.Substring(0, 1)

            ' Diskpart-Befehle konfigurieren
            Dim diskPartCommands As String() = New String() {
                "list disk",
                $"select volume {usbDriveLetter}",
                "clean",
                "create partition primary",
                "format fs=ntfs quick",
                "active",
                $"assign letter={usbDriveLetter}",
                "exit"
            }
            ' Externes Programm mit Diskpart-Befehlen ausführen
            Dim diskpartProcess As New Process()
            ' The script selects the volume by letter, wipes it, creates one primary partition,
            ' quick-formats it NTFS, marks it active and gives back the same letter. Keeping the
            ' letter means the xcopy target below stays valid.
            diskpartProcess.StartInfo.FileName = "diskpart.exe"
            diskpartProcess.StartInfo.UseShellExecute = False
            diskpartProcess.StartInfo.RedirectStandardInput = True
            diskpartProcess.StartInfo.RedirectStandardOutput = True
            diskpartProcess.StartInfo.RedirectStandardError = True
            diskpartProcess.StartInfo.CreateNoWindow = True

            ' Starten des Diskpart-Programms
            diskpartProcess.Start()

            ' Diskpart-Befehle ausführen
            For Each command As String In diskPartCommands
                ' Each command is fed to diskpart through its redirected standard input, one line
                ' at a time.
                diskpartProcess.StandardInput.WriteLine(command)
            Next

            ' Den Process beenden
            diskpartProcess.StandardInput.WriteLine("exit")
            ' Blocks the UI thread until diskpart exits; only then does the copy start.
            diskpartProcess.WaitForExit()
            diskpartProcess.Dispose()

            ' Kopieren des Dateisystems vom Quellverzeichnis zum Zielverzeichnis

            ' Starten des xcopy-Prozesses
            Dim xcopyProcess As New Process()
            xcopyProcess.StartInfo.FileName = "xcopy.exe"
            ' Example: an image path of D:\win and a drive of E:\ give "D:\win" E:\ /s /e /f. The
            ' quotes keep spaces in the path together, /s and /e copy subdirectories including
            ' empty ones, and /f lists full file names.
            xcopyProcess.StartInfo.Arguments = $"""{isoFilePath}"" {chosenDrive} /s /e /f"
            xcopyProcess.StartInfo.UseShellExecute = False
            xcopyProcess.StartInfo.RedirectStandardInput = True
            xcopyProcess.StartInfo.RedirectStandardOutput = True
            xcopyProcess.StartInfo.RedirectStandardError = True
            xcopyProcess.StartInfo.CreateNoWindow = True

            ' Starten des xcopy-Prozesses
            xcopyProcess.Start()

            ' Matches the German summary line xcopy prints, for example "12 Datei(en) kopiert",
            ' and captures the count.
            Dim progressRegex As New Regex("(\d+) Datei\(en\) kopiert")
            ' Output is read line by line on the UI thread until xcopy exits, and each line is
            ' checked for the count.
            While Not xcopyProcess.HasExited
                ' Lesen Sie Zeile für Zeile aus dem Standard-Output
                Dim outputLine As String = xcopyProcess.StandardOutput.ReadLine()

                If outputLine IsNot Nothing Then
                    Dim match As Match = progressRegex.Match(outputLine)

                    If match.Success Then
                        ' The group holds only digits, so the parse succeeds unless the count
                        ' overflows Integer.
                        Dim copiedFiles As Integer = Integer.Parse(match.Groups(1).Value)

                        ' Berechnen Sie den Fortschrittsprozentsatz
                        Dim totalFiles As Integer = PB1.Maximum
                        ' Example: 50 files copied with Maximum 100 sets the bar to 50; more files than
                        ' Maximum fill the bar.
                        Dim progressPercentage As Integer = CInt((copiedFiles / totalFiles) * 100)

                        ' Aktualisieren Sie den Fortschrittsbalken
                        PB1.Value = Math.Min(progressPercentage, PB1.Maximum)
                    End If
                End If
            End While
            ' xcopy ends with a code other than 0 when it copied nothing, e.g. a missing image.
            Dim xcopyExitCode As Integer = xcopyProcess.ExitCode
            xcopyProcess.Dispose()
            ' Throwing here skips the success message and leaves Loader to the catch block.
            If xcopyExitCode <> 0 Then Throw New Exception("Das Kopieren ist fehlgeschlagen (xcopy: " & xcopyExitCode & ").")

            ' Sobald das Kopieren abgeschlossen ist
            lblSpeed.Text = "Windows erfolgreich auf USB-Stick installiert."
            ' Laden-Gif ausblenden
            Loader.Visible = False
            ' Only re-enabled on success; an exception in this handler is shown as an error and
            ' leaves the button state unchanged.
            Button1.Enabled = True
        Catch ex As Exception
            ' Whether diskpart or xcopy failed, the loader is hidden and the message is shown.
            Loader.Visible = False
            MessageBox.Show(ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Saves the settings before exiting, because Application.Exit ends the program right after.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            My.Settings.Save()
            Application.Exit()
        Catch ex As Exception
        End Try
    End Sub

End Class
