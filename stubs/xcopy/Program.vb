' Stand-in for Windows' xcopy.exe: xcopy SOURCE TARGET [switches] copies the source file, or the
' files and folders inside the source folder, into the target folder (created when missing), lists
' each copied file as "source -> target" and ends with German xcopy's "N Datei(en) kopiert".
Module Program

    Function Main(args As String()) As Integer
        Dim source As String = Local(args(0))
        ' Mono reads a target such as "E:\ /s" as the one argument "E:/s": a switch glued to a
        ' target that is not a Linux path is cut off.
        Dim target As String = Local(Text.RegularExpressions.Regex.Replace(args(1), "^([^/].*?)/[A-Za-z]$", "$1"))
        Dim count As Integer = 0
        If File.Exists(source) Then
            count += Copy(source, target)
        ElseIf Directory.Exists(source) Then
            For Each file As String In Directory.GetFiles(source, "*", SearchOption.AllDirectories)
                count += Copy(file, Path.Combine(target, Path.GetDirectoryName(file).Substring(source.Length).TrimStart(Path.DirectorySeparatorChar)))
            Next
        Else
            Console.WriteLine("Datei nicht gefunden - " & args(0))
        End If
        Console.WriteLine(count & " Datei(en) kopiert")
        Return If(count = 0, 4, 0)
    End Function

    Private Function Copy(file As String, folder As String) As Integer
        Directory.CreateDirectory(folder)
        Dim copied As String = Path.Combine(folder, Path.GetFileName(file))
        IO.File.Copy(file, copied, True)
        Console.WriteLine(Path.GetFullPath(file) & " -> " & Path.GetFullPath(copied))
        Return 1
    End Function

    ' Windows paths such as .\ESD\image.iso or E:\ in this machine's form.
    Private Function Local(windowsPath As String) As String
        Return windowsPath.Replace("\"c, Path.DirectorySeparatorChar).TrimEnd(Path.DirectorySeparatorChar)
    End Function

End Module
