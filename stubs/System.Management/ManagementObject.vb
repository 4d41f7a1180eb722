' Stand-in for WMI's ManagementObject (System.Management), which Mono cannot run. It knows only
' win32_logicaldisk.deviceid='X', where X is a folder that stands for the drive.
Imports System.Text.RegularExpressions

Namespace Global.System.Management

    Public Class ManagementException
        Inherits SystemException

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class PropertyData
        Public Property Value As Object
    End Class

    Public Class ManagementObject

        Private ReadOnly deviceId As String

        Public Sub New(path As String)
            Dim match As Match = Regex.Match(path, "^win32_logicaldisk\.deviceid='(.*)'$", RegexOptions.IgnoreCase)
            If match.Success Then deviceId = match.Groups(1).Value
        End Sub

        ''' <summary>FileSystem is the file system of the drive that holds the folder.</summary>
        Public ReadOnly Property Properties(name As String) As PropertyData
            Get
                Dim folder As DirectoryInfo = Found()
                If Not String.Equals(name, "FileSystem", StringComparison.OrdinalIgnoreCase) Then Throw New ManagementException("Not found")
                Return New PropertyData With {.Value = New DriveInfo(folder.FullName).DriveFormat}
            End Get
        End Property

        ''' <summary>Format empties the folder and returns 0, as WMI's Win32_LogicalDisk.Format does on success.</summary>
        Public Function InvokeMethod(methodName As String, args As Object()) As Object
            Dim folder As DirectoryInfo = Found()
            If Not String.Equals(methodName, "Format", StringComparison.OrdinalIgnoreCase) Then Throw New ManagementException("Method not found")
            For Each entry As FileSystemInfo In folder.GetFileSystemInfos()
                If TypeOf entry Is DirectoryInfo Then DirectCast(entry, DirectoryInfo).Delete(True) Else entry.Delete()
            Next
            Return 0UI
        End Function

        Private Function Found() As DirectoryInfo
            If String.IsNullOrEmpty(deviceId) OrElse Not Directory.Exists(deviceId) Then Throw New ManagementException("Not found")
            Return New DirectoryInfo(deviceId)
        End Function

    End Class

End Namespace
