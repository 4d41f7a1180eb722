' Stand-in for WMI's ManagementObjectSearcher and ManagementObject (System.Management), which Mono
' cannot run. It knows only SELECT * FROM Win32_Volume WHERE DriveLetter = 'X', where X is a folder
' that stands for the drive; the query finds one volume if the folder exists, else none.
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

    Public Class ManagementObjectSearcher

        Private ReadOnly driveLetter As String

        Public Sub New(query As String)
            Dim match As Match = Regex.Match(query, "^SELECT \* FROM Win32_Volume WHERE DriveLetter\s*=\s*'(.*)'$", RegexOptions.IgnoreCase)
            If Not match.Success Then Throw New ManagementException("Invalid query")
            driveLetter = match.Groups(1).Value
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim found As New List(Of ManagementObject)
            If Directory.Exists(driveLetter) Then found.Add(New ManagementObject(driveLetter))
            Return New ManagementObjectCollection(found)
        End Function

    End Class

    Public Class ManagementObjectCollection
        Implements Collections.IEnumerable

        Private ReadOnly found As List(Of ManagementObject)

        Friend Sub New(found As List(Of ManagementObject))
            Me.found = found
        End Sub

        Public Function GetEnumerator() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return found.GetEnumerator()
        End Function

    End Class

    Public Class ManagementObject

        Private ReadOnly deviceId As String

        Friend Sub New(folder As String)
            deviceId = folder
        End Sub

        ''' <summary>FileSystem is the file system of the drive that holds the folder.</summary>
        Public ReadOnly Property Properties(name As String) As PropertyData
            Get
                Dim folder As DirectoryInfo = Found()
                If Not String.Equals(name, "FileSystem", StringComparison.OrdinalIgnoreCase) Then Throw New ManagementException("Not found")
                Return New PropertyData With {.Value = New DriveInfo(folder.FullName).DriveFormat}
            End Get
        End Property

        ''' <summary>Format empties the folder and returns 0, as WMI's Win32_Volume.Format does on success.</summary>
        Public Function InvokeMethod(methodName As String, args As Object()) As Object
            Dim folder As DirectoryInfo = Found()
            If Not String.Equals(methodName, "Format", StringComparison.OrdinalIgnoreCase) Then Throw New ManagementException("Method not found")
            For Each entry As FileSystemInfo In folder.GetFileSystemInfos()
                If TypeOf entry Is DirectoryInfo Then DirectCast(entry, DirectoryInfo).Delete(True) Else entry.Delete()
            Next
            Return 0UI
        End Function

        Private Function Found() As DirectoryInfo
            If Not Directory.Exists(deviceId) Then Throw New ManagementException("Not found")
            Return New DirectoryInfo(deviceId)
        End Function

    End Class

End Namespace
