' Downloads a Windows installation image into an ESD folder, shows its progress, and then hands
' over to the Frage1 form. Loading the form either skips ahead when an image already exists or
' clears the folder and starts the Download_Ping timer. Its tick checks connectivity and starts
' Download_Get, which picks the URL from Build.ini and records the target path in User.ini. The
' shared WebClient then reports progress and completion through its events. On success
' Download_100 fires once, saves settings and opens Frage1.
Imports System.IO
Imports System.Management
Imports System.Net

Public Class Downloader

    Declare Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    Public Declare Sub SetData Lib "..\LIB\UnmgdLib.dll" (ByVal x As Short, ByVal o As [Object])
    Private Declare Function GetDriveType Lib "Kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Long
    Private Declare Function GetLogicalDriveStrings Lib "Kernel32" Alias "GetLogicalDriveStringsA" (ByVal nBufferLength As Long, ByVal lpBuffer As String) As Long

    ''' <summary>
    ''' The single WebClient used for every download; WithEvents wires it to the progress and
    ''' completion handlers below, which are the only way its results come back.
    ''' </summary>
    Private WithEvents fileDownloader As New WebClient
    Private virtualBoxPath As String = "C:\Program Files\Oracle\VirtualBox\VirtualBox.exe"

    ''' <summary>
    ''' The loop divides by 1024 and rounds to two decimals until the value drops below 1024. For
    ''' example, 1536 gives CLng(153600 / 1024) / 100 = 1.5 with index 1, so the result is "1.5 KB".
    ''' </summary>
    Public Function ToFuzzyByteString(ByVal bytes As Long) As String
        Dim d As Double = bytes
        Dim sizes() As String = {"{0} bytes", "{0} KB", "{0} MB", "{0} GB", "{0} TB", "{0} PB", "{0} EB"}
        Dim index As Integer = 0
        While index < sizes.Length AndAlso d >= 1024
            d = CLng(d * 100 / 1024) / 100
            index += 1
        End While
        Return String.Format(sizes(index), d)
    End Function

    Public Function INI_ReadValueFromFile(ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String, ByVal strFile As String) As String
        Dim nLen As Integer = 0
        ' The buffer is 1024 spaces, so a longer value comes back cut to fit it.
        Dim strBuf As String = Space(1024)
        nLen = INIDatei.GetPrivateProfileString(strSection, strKey, strDefault, strBuf, strBuf.Length, strFile)
        ' The returned length keeps only the characters copied into the padded buffer and drops
        ' the trailing spaces.
        INI_ReadValueFromFile = strBuf.Substring(0, nLen)
    End Function

    Private Sub Downloader_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Eine Datei aus dem Quellordner ermitteln
        Try
            PB1.BackColor = Color.White
            PB1.ForeColor = Color.DodgerBlue

            ' Quellordner und Zielordner festlegen
            Dim sourceFile1 As String = ".\ESD\Win10_22H2_German_x64.iso"
            Dim sourceFile2 As String = ".\ESD\Win11_22H2_German_x64.iso"

            ' Prüfen, ob die Dateien vorhanden sind
            If File.Exists(sourceFile1) OrElse File.Exists(sourceFile2) Then
                ' Mindestens eine der Dateien ist vorhanden
                Dim result As DialogResult = MessageBox.Show("Mindestens ein Windows-Image wurde gefunden. Möchten Sie den Download überspringen?", "Dateien gefunden", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                ' Yes jumps straight to Frage1 and skips the folder reset below. No falls through,
                ' so the existing images are deleted with the folder.
                If result = DialogResult.Yes Then
                    Frage1.Show()
                    Me.Close()
                    Exit Sub
                Else
                End If
            Else
                ' Keine der Dateien ist vorhanden
                Console.WriteLine("Keine der Dateien wurde gefunden.")
            End If

        Catch ex As Exception

        End Try

        ' Starte eine Überprüfung auf eine gültige Verbindung
        Try
            ' Starting the timer only queues the connectivity check. Its tick runs after this
            ' handler returns, so the folder is reset before any download begins.
            Download_Ping.Start()
        Catch ex As Exception
            ' Fehler!
        End Try

        ' Dateiordner entfernen
        Try
            Dim ordnerpfad As String = ".\ESD"

            If Directory.Exists(ordnerpfad) Then
                ' The recursive delete removes all earlier images and partial files, so each
                ' download starts in an empty folder.
                Directory.Delete(ordnerpfad, True) ' True, um auch Unterordner und Dateien zu löschen
            Else
            End If

        Catch ex As Exception
        End Try

        ' Ordner erstellen
        Try
            MkDir("ESD")
        Catch ex As Exception
            ' Both timers are stopped because Download_Ping was already started above and would
            ' otherwise go on to download into a folder that could not be created. Button1 is
            ' enabled so the user can still leave the application.
            Download_Get.Stop()
            Download_Ping.Stop()
            lblSpeed.Text = "Fehler: Keine Berechtigungen für Dateien/Ordner."
            Button1.Enabled = True
            Loader.Visible = False
        End Try

        ' Formen anpassen
        Try

            ' The radius 5 gives corner arcs in 10 by 10 boxes. On a 200 wide panel, for example,
            ' the top right arc box starts at x = 190.
            Dim roundness As Integer = 5
            Dim roundedRectanglePath As New Drawing2D.GraphicsPath()

            roundedRectanglePath.StartFigure()
            roundedRectanglePath.AddArc(New Rectangle(0, 0, roundness * 2, roundness * 2), 180, 90)
            roundedRectanglePath.AddLine(roundness, 0, Panel1.Width - roundness, 0)
            roundedRectanglePath.AddArc(New Rectangle(Panel1.Width - roundness * 2, 0, roundness * 2, roundness * 2), -90, 90)
            roundedRectanglePath.AddLine(Panel1.Width, roundness, Panel1.Width, Panel1.Height - roundness)
            roundedRectanglePath.AddArc(New Rectangle(Panel1.Width - roundness * 2, Panel1.Height - roundness * 2, roundness * 2, roundness * 2), 0, 90)
            roundedRectanglePath.AddLine(Panel1.Width - roundness, Panel1.Height, roundness, Panel1.Height)
            roundedRectanglePath.AddArc(New Rectangle(0, Panel1.Height - roundness * 2, roundness * 2, roundness * 2), 90, 90)
            roundedRectanglePath.CloseFigure()

            ' The region clips both drawing and mouse hits to the rounded outline.
            Panel1.Region = New Region(roundedRectanglePath)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Download_Ping_Tick(sender As Object, e As EventArgs) Handles Download_Ping.Tick
        Try
            ' Stopping first makes this check run only once.
            Download_Ping.Stop()
            ' Only an exception from either ping leads to the error text. The reply result
            ' returned by Ping is not consulted.
            My.Computer.Network.Ping("www.microsoft.com")
            My.Computer.Network.Ping("go.microsoft.com")
            ' Button1 exits the application, so it stays disabled while a download runs. The
            ' completion handler enables it again on failure.
            Button1.Enabled = False
            Download_Get.Start()
        Catch ex As Exception
            lblSpeed.Text = "Fehler: Keine Verbindung."
            Loader.Visible = False
            ' Fehler! Keine Verbindung
        End Try

    End Sub

    Private Sub Download_Get_Tick(sender As Object, e As EventArgs) Handles Download_Get.Tick
        Try
            Download_Get.Stop()

            Dim Build As String
            Dim Edition As String
            ' Build.ini section Build supplies the Windows version under System and the edition
            ' under Edit. Any other combination starts no download and shows no message.
            Build = INI_ReadValueFromFile("Build", "System", "", ".\Build.ini")
            Edition = INI_ReadValueFromFile("Build", "Edit", "", ".\Build.ini")

            ' Windows 10 - 22H2 (ISO: Win10_22H2_German_x64.iso)
            If Build = "10" Then
                If Edition = "Education" Then
                End If
                If Edition = "Home" Then
                    Dim url As String = "https://software.download.prss.microsoft.com/dbazure/Win10_22H2_German_x64.iso?t=c58c7b9e-abd8-479d-9292-2c53144bcc03&e=1679329565&h=dbf7884541d17a716fa140d3f8d7737c4863a349e9e64f32ad549ce11afa358c"
                    Dim filename As String = ".\ESD\Win10_22H2_German_x64.iso"

                    ' The target path goes to User.ini before the download starts, so later steps
                    ' can find the image.
                    INIDatei.WritePrivateProfileString("User", "Image", filename, ".\User.ini")
                    lblSpeed.Text = "Starte ..."
                    ' DownloadFileAsync returns at once. Progress and the final result arrive
                    ' through the fileDownloader event handlers.
                    fileDownloader.DownloadFileAsync(New System.Uri(url), filename)
                End If
                If Edition = "Pro" Then
                    Dim url As String = "https://software.download.prss.microsoft.com/dbazure/Win10_22H2_German_x64.iso?t=c58c7b9e-abd8-479d-9292-2c53144bcc03&e=1679329565&h=dbf7884541d17a716fa140d3f8d7737c4863a349e9e64f32ad549ce11afa358c"
                    Dim filename As String = ".\ESD\Win10_22H2_German_x64.iso"

                    INIDatei.WritePrivateProfileString("User", "Image", filename, ".\User.ini")
                    lblSpeed.Text = "Starte ..."
                    fileDownloader.DownloadFileAsync(New System.Uri(url), filename)
                End If
            End If

            ' Windows 11 - 22H2 (ISO: Win11_22H2_German_x64.iso)
            If Build = "11" Then
                If Edition = "Education" Then
                End If
                If Edition = "Home" Then
                    Dim url As String = "https://software.download.prss.microsoft.com/dbazure/Win11_22H2_German_x64v1.iso?t=392d77ff-820d-44b3-a125-a5bee286627b&e=1679329797&h=fec185a64867db9390459a1bcbb64d3c938d791fe7511b023a3a3f136855c2d2"
                    Dim filename As String = ".\ESD\Win11_22H2_German_x64.iso"

                    INIDatei.WritePrivateProfileString("User", "Image", filename, ".\User.ini")
                    lblSpeed.Text = "Starte ..."
                    fileDownloader.DownloadFileAsync(New System.Uri(url), filename)
                End If
                If Edition = "Pro" Then
                    Dim url As String = "https://software.download.prss.microsoft.com/dbazure/Win11_22H2_German_x64v1.iso?t=392d77ff-820d-44b3-a125-a5bee286627b&e=1679329797&h=fec185a64867db9390459a1bcbb64d3c938d791fe7511b023a3a3f136855c2d2"
                    Dim filename As String = ".\ESD\Win11_22H2_German_x64.iso"

                    INIDatei.WritePrivateProfileString("User", "Image", filename, ".\User.ini")
                    lblSpeed.Text = "Starte ..."
                    fileDownloader.DownloadFileAsync(New System.Uri(url), filename)
                End If

            End If

        Catch ex As Exception
            lblSpeed.Text = "Fehler: Anwendung hat ein Fehler festgestellt."
            Loader.Visible = False
        End Try

    End Sub

    Private Sub fileDownloader_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles fileDownloader.DownloadProgressChanged
        ' ProgressPercentage runs from 0 to 100, which fits the bar's value range.
        PB1.Value = e.ProgressPercentage

        ' Received bytes divided by the completed fraction, then converted to megabytes. For
        ' example, 500 MB received at 10 percent gives 500 / 0.1 = 5000. At 0 percent the Double
        ' division gives Infinity instead of throwing.
        Dim speed As Double = e.BytesReceived / (e.ProgressPercentage / 100) / 1024 / 1024

        lblSpeed.Text = "Status: " & e.ProgressPercentage & "% " & speed.ToString("0.00") & " Mb/s"

    End Sub

    Private Sub fileDownloader_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles fileDownloader.DownloadFileCompleted
        ' A failed download stops here with the loader hidden and Abbrechen enabled again.
        ' Download_100 is never started.
        If e.Error IsNot Nothing Then
            lblSpeed.Text = "Fehler beim Herunterladen der Datei: " & e.Error.Message
            Loader.Visible = False
            Button1.Enabled = True
        Else
            Dim Build As String
            ' Only the version decides the follow-up text; the edition is not read again.
            Build = INI_ReadValueFromFile("Build", "System", "", ".\Build.ini")

            ' Windows 10 - 22H2 (ISO: Win10_22H2_German_x64.iso)
            If Build = "10" Then
                lblSpeed.Text = "Windows 10 wird Vorbereitung ... 0%"
                ' Marquee style shows an indeterminate animation, so the bar stops reflecting a
                ' percentage from here on.
                PB1.Style = ProgressBarStyle.Marquee
                PB1.Value = PB1.Minimum
                Loader.Visible = True
                ' The download is complete, so this timer only delays the switch to Frage1 until
                ' its first tick.
                Download_100.Start()
            End If
            If Build = "11" Then
                lblSpeed.Text = "Windows 11 wird Vorbereitung ... 0%"
                PB1.Style = ProgressBarStyle.Marquee
                PB1.Value = PB1.Minimum
                Loader.Visible = True
                Download_100.Start()
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' The settings are saved before Application.Exit ends the whole program, including any
            ' download in progress.
            My.Settings.Save()
            Application.Exit()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Download_100_Tick(sender As Object, e As EventArgs) Handles Download_100.Tick
        Try
            ' Frage1 is shown before this form closes, so the next step is already open when the
            ' download form goes away.
            My.Settings.Save()
            Frage1.Show()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
