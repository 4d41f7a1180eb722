Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.ComponentModel
Imports System.IO.Compression

Public Class Backround_Service
    Private WithEvents downloader As WebClient = New WebClient()
    ''' <summary>
    ''' EventType 2 is device arrival and 3 is removal.
    ''' </summary>
    Private WithEvents USBWatcher As ManagementEventWatcher = New ManagementEventWatcher("SELECT * FROM Win32_DeviceChangeEvent WHERE EventType = 2 or EventType = 3")
    Private virtualBoxPath As String = "C:\Program Files\Oracle\VirtualBox\VirtualBox.exe"

    Public Declare Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    Public Declare Sub SetData Lib "..\LIB\UnmgdLib.dll" (ByVal x As Short, <MarshalAs(UnmanagedType.AsAny)> ByVal o As Object)
    Private Declare Function GetDriveType Lib "Kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Long
    Private Declare Function GetLogicalDriveStrings Lib "Kernel32" Alias "GetLogicalDriveStringsA" (ByVal nBufferLength As Long, ByVal lpBuffer As String) As Long

    Public Function ToFuzzyByteString(ByVal bytes As Long) As String
        Dim FuzzyAmount As Double = bytes
        Dim FuzzyByteStringPostFixes() As String = {"{0} bytes", "{0} KB", "{0} MB", "{0} GB", "{0} TB", "{0} PB", "{0} EB"}
        Dim I As Integer
        ' A Long tops out near 8 EB, so the index never passes the last postfix. Negative counts
        ' skip the loop and print as bytes.
        While (I < FuzzyByteStringPostFixes.Length) AndAlso (FuzzyAmount >= 1024)
            ' Each step divides by 1024 and rounds to two decimals, so 1,572,864 bytes becomes
            ' 1536 and then 1.5 MB. The rounding repeats at every step.
            FuzzyAmount = CLng(100 * FuzzyAmount / 1024) / 100
            I += 1
        End While
        Return String.Format(FuzzyByteStringPostFixes(I), FuzzyAmount)
    End Function
    Public Function INI_ReadValueFromFile(
     ByVal strSection As String,
     ByVal strKey As String,
     ByVal strDefault As String,
     ByVal strFile As String) As String

        ' The returned length trims the space-filled 1024-character buffer. Longer values come
        ' back cut, and a missing key yields strDefault.
        Dim strTemp As String
        Dim lngLen As Integer

        'Puffer initialisieren
        strTemp = Space(1024)

        'Wert aus INI-Datei lesen
        lngLen = INIDatei.GetPrivateProfileString(strSection, strKey,
         strDefault, strTemp, strTemp.Length, strFile)

        'Rückgabewert isolieren und ausgeben
        Return strTemp.Substring(0, lngLen)


    End Function

    Private Sub Backround_Service_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False

            Me.Cursor = Cursors.WaitCursor
            Me.FormBorderStyle = FormBorderStyle.None
            Me.WindowState = FormWindowState.Maximized
        Catch ex As Exception
        End Try


        ' Any write failure is swallowed, so the screen still loads.
        Try
            ' The relative path resolves against the current directory, not the program folder.
            INIDatei.WritePrivateProfileString("BackgroundWorker", "OP_config", "1", ".\BackgroundWorker.ini")
            INIDatei.WritePrivateProfileString("BackgroundWorker", "OP_boot", "1", ".\BackgroundWorker.ini")

        Catch ex As Exception
        End Try
    End Sub
End Class
