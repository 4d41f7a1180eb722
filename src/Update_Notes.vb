' Shows the running application's version and clips Panel1 to a rounded rectangle when the form
' loads, and sends the user to another form when it closes. Button2 starts the Update_Check timer,
' which shows a loader and a wait cursor until the timer's first tick restores the controls. The
' form also has a byte-size formatter and an INI value reader.
Imports System.Management
Imports System.Security.Cryptography
Imports System.Net

Public Class Update_Notes
    Private WithEvents downloader As New WebClient
    ''' <summary>
    ''' WMI query for Win32_DeviceChangeEvent: EventType 2 and 3 are device arrival and removal.
    ''' </summary>
    Private WithEvents USBWatcher As New ManagementEventWatcher("SELECT * FROM Win32_DeviceChangeEvent WHERE EventType = 2 or EventType = 3")

    Public Declare Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" _
   (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    Public Declare Sub SetData Lib "..\LIB\UnmgdLib.dll" (ByVal x As Short, ByVal o As Object)
    Private Declare Function GetDriveType Lib "Kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Long
    Private Declare Function GetLogicalDriveStrings Lib "Kernel32" Alias "GetLogicalDriveStringsA" (ByVal nBufferLength As Long, ByVal lpBuffer As String) As Long
    Private virtualBoxPath As String = "C:\Program Files\Oracle\VirtualBox\VirtualBox.exe" ' Setze hier den Pfad zu VirtualBox entsprechend deiner Installation

    ''' <summary>
    ''' Divides by 1024 until the value drops below 1024, stepping one unit each time. For example,
    ''' 1536 gives "1.5 KB", and 1048576 gives "1 MB".
    ''' </summary>
    Function ToFuzzyByteString(ByVal bytes As Long) As String
        Dim doubleBytes As Double = bytes
        Dim units() As String = {"{0} bytes", "{0} KB", "{0} MB", "{0} GB", "{0} TB", "{0} PB", "{0} EB"}
        Dim i As Integer = 0

        While (i < units.Length AndAlso doubleBytes >= 1024)
            ' Rounds to two decimals at every step, so rounding errors add up over several steps.
            doubleBytes = CLng(100 * doubleBytes / 1024) / 100.0
            i += 1
        End While

        Return String.Format(units(i), doubleBytes)
    End Function

    Public Function INI_ReadValueFromFile(ByVal strSection As String,
ByVal strKey As String, ByVal strDefault As String, ByVal strFile As String) As String
        Dim lCnt As Integer
        ' 1024 spaces act as a writable buffer, and its length is passed with it. The count that
        ' comes back decides how much to keep, which cuts off the padding.
        Dim strTemp As String = Space(1024)
        lCnt = INIDatei.GetPrivateProfileString(strSection, strKey, strDefault,
                     strTemp, strTemp.Length(), strFile)
        Return strTemp.Substring(0, lCnt)
    End Function

    Private Sub Update_Notes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            L1.Text = "Update-Version: " & My.Application.Info.Version.ToString
        Catch ex As Exception

        End Try

        Try
            ' Each corner is a 90° arc in a 2*Radius square, traced clockwise from the top left
            ' and joined by straight edges. Panel1's size is read only here, so a later resize
            ' keeps the old shape.
            Dim Radius As Integer = 5
            Dim roundPath As New System.Drawing.Drawing2D.GraphicsPath()
            With roundPath
                .StartFigure()
                .AddArc(New Rectangle(0, 0, Radius * 2, Radius * 2), 180, 90)
                .AddLine(Radius, 0, Panel1.Width - Radius, 0)
                .AddArc(New Rectangle(Panel1.Width - Radius * 2, 0, Radius * 2, Radius * 2), -90, 90)
                .AddLine(Panel1.Width, Radius, Panel1.Width, Panel1.Height - Radius)
                .AddArc(New Rectangle(Panel1.Width - Radius * 2, Panel1.Height - Radius * 2, Radius * 2, Radius * 2), 0, 90)
                .AddLine(Panel1.Width - Radius, Panel1.Height, Radius, Panel1.Height)
                .AddArc(New Rectangle(0, Panel1.Height - Radius * 2, Radius * 2, Radius * 2), 90, 90)
                .CloseFigure()
                Panel1.Region = New Region(roundPath)
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Edition.Show() : Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Update_Check.Start()
            ' Loader and the disabled Button2 stay in place for one timer interval.
            Loader.Visible = True
            Button2.Enabled = False
            Me.Cursor = Cursors.WaitCursor
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Update_Check_Tick(sender As Object, e As EventArgs) Handles Update_Check.Tick
        Try
            Update_Check.Stop()
            Loader.Visible = False
            Button2.Enabled = True
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Resets the cursor even on failure, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            Form1.Show() : Me.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
