' Lets the user pick a removable drive from a live list and then moves on to the ISO_To_USB_Burn
' form. On load the form fills CB1 with removable drive roots and starts a WMI watcher. The
' watcher's events drive two handlers that add newly attached drives and drop detached ones, so
' the list stays current while the form is open. Choosing an entry enables Button1, which saves
' settings, opens the burn form and closes this one. The watcher is stopped when the form closes.
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Management
Imports System.Drawing.Drawing2D

Public Class ISO_To_USB

    Public Declare Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    Public Declare Sub SetData Lib "..\LIB\UnmgdLib.dll" (ByVal x As Short, ByVal o As Object)
    Private Declare Function GetDriveType Lib "Kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Long
    Private Declare Function GetLogicalDriveStrings Lib "Kernel32" Alias "GetLogicalDriveStringsA" (ByVal nBufferLength As Long, ByVal lpBuffer As String) As Long

    Private WithEvents downloader As New WebClient
    ''' <summary>
    ''' In Win32_DeviceChangeEvent, EventType 2 is a device arrival and 3 a removal, so both plug-in
    ''' and unplug raise EventArrived.
    ''' </summary>
    Private WithEvents USBWatcher As New ManagementEventWatcher("SELECT * FROM Win32_DeviceChangeEvent WHERE EventType = 2 or EventType = 3")

    Private virtualBoxPath As String = "C:\Program Files\Oracle\VirtualBox\VirtualBox.exe"

    ''' <summary>
    ''' Divides by 1024 per unit step and rounds to two decimals each time: 1536 gives CLng(150)/100
    ''' = 1.5 and formats as "1.5 KB"; values under 1024 stay in bytes.
    ''' </summary>
    Public Function ToFuzzyByteString(ByVal bytes As Long) As String
        Dim dblSByte As Double = bytes
        Dim ByteUnit As String() = New String() {"{0} bytes", "{0} KB", "{0} MB", "{0} GB", "{0} TB", "{0} PB", "{0} EB"}
        Dim i As Integer = 0
        While i < ByteUnit.Length AndAlso dblSByte >= 1024
            dblSByte = (CLng(100 * dblSByte / 1024) / 100)
            i += 1
        End While
        Return String.Format(ByteUnit(i), dblSByte)
    End Function

    Public Function INI_ReadValueFromFile(ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String, ByVal strFile As String) As String
        ' The 1024-space buffer caps how much of the value can come back; the returned length is
        ' used to cut off the unused padding.
        Dim strBuffer As String = Space(1024)
        Dim intLength As Integer = INIDatei.GetPrivateProfileString(strSection, strKey, strDefault, strBuffer, strBuffer.Length, strFile)
        Return strBuffer.Substring(0, intLength)
    End Function

    Private Sub ISO_To_USB_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Each setup step has its own Try so that one failure does not skip the later ones.
        Try
            USBWatcher.Start()
        Catch ep As Exception
        End Try

        Try
            For Each drive As DriveInfo In DriveInfo.GetDrives
                If drive.DriveType = DriveType.Removable Then
                    CB1.Items.Add(drive.Name)
                End If
            Next
        Catch ep As Exception
        End Try

        Try
            ' Each corner arc sits in a 10x10 square, giving a 5-pixel radius; the lines join the
            ' arc ends to clip Panel1 to a rounded rectangle.
            Dim curve As Integer = 5
            Dim gPath As GraphicsPath = New GraphicsPath

            gPath.StartFigure()
            gPath.AddArc(New Rectangle(0, 0, curve * 2, curve * 2), 180, 90)
            gPath.AddLine(curve, 0, Panel1.Width - curve, 0)
            gPath.AddArc(New Rectangle(Panel1.Width - curve * 2, 0, curve * 2, curve * 2), -90, 90)
            gPath.AddLine(Panel1.Width, curve, Panel1.Width, Panel1.Height - curve)
            gPath.AddArc(New Rectangle(Panel1.Width - curve * 2, Panel1.Height - curve * 2, curve * 2, curve * 2), 0, 90)
            gPath.AddLine(Panel1.Width - curve, Panel1.Height, curve, Panel1.Height)
            gPath.AddArc(New Rectangle(0, Panel1.Height - curve * 2, curve * 2, curve * 2), 90, 90)
            gPath.CloseFigure()
            Panel1.Region = New Region(gPath)
        Catch ep As Exception
        End Try

        Try
            Loader.Visible = False
        Catch ep As Exception
        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Try
            ' The burn form is shown before this form closes, and settings are saved in between.
            ISO_To_USB_Burn.Show()
            My.Settings.Save()
            Me.Close()
        Catch ep As Exception
        End Try

    End Sub

    Private Sub USBWatcher_EventArrived(sender As Object, e As EventArrivedEventArgs) Handles USBWatcher.EventArrived
        For Each drive As DriveInfo In DriveInfo.GetDrives
            ' The Contains check stops a drive already listed from being added twice when several
            ' events fire.
            If drive.DriveType = DriveType.Removable AndAlso Not CB1.Items.Contains(drive.Name) Then
                CB1.Items.Add(drive.Name)
            End If
        Next
    End Sub

    Private Sub USBWatcher_EventRemoved(sender As Object, e As EventArrivedEventArgs) Handles USBWatcher.EventArrived
        ' The watcher raises the same event for arrivals and removals, so each event also drops
        ' the listed drives that are no longer attached.
        Dim attached As String() = DriveInfo.GetDrives.Where(Function(d) d.DriveType = DriveType.Removable).Select(Function(d) d.Name).ToArray()
        For Each drive As String In CB1.Items.Cast(Of String)().ToList()
            If Not attached.Contains(drive) Then
                CB1.Items.Remove(drive)
            End If
        Next
    End Sub

    Private Sub ISO_To_USB_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            USBWatcher.Stop()
        Catch ep As Exception
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Try
            Loader.Visible = True
            ' Clearing the text resets the selection shown before the watcher is started again.
            CB1.Text = ""
            CB1.Text = Nothing
            Me.Cursor = Cursors.WaitCursor
            USBWatcher.Start()
            Me.Cursor = Cursors.Default
            Loader.Visible = False

        Catch ep As Exception
            ' Restores the normal cursor and hides the loader on failure so the form does not stay
            ' in its busy state.
            Loader.Visible = False
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub CB1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB1.SelectedIndexChanged
        Try
            ' Button1 stays disabled until CB1 shows a drive name, so the burn form cannot be
            ' opened with no drive chosen.
            If CB1.Text = "" Then
                Button1.Enabled = False
            Else
                Button1.Enabled = True
            End If
        Catch ep As Exception
        End Try
    End Sub

End Class
