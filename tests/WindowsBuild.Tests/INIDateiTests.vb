''' <summary>
''' Exercises INIDatei's reading and writing on a temporary file that Dispose deletes after each
''' test.
''' </summary>
Public Class INIDateiTests
    Implements IDisposable

    ''' <summary>
    ''' GetTempFileName creates an empty file, so each test starts with a file that has no sections.
    ''' </summary>
    Private ReadOnly file As String = Path.GetTempFileName()

    Private Function Read(section As String, key As String) As String
        ' The buffer's length is passed as nSize, so values of up to 1023 characters come back
        ' whole.
        Dim buffer As String = Space(1024)
        Dim length As Integer = INIDatei.GetPrivateProfileString(section, key, "fehlt", buffer, buffer.Length, file)
        Return buffer.Substring(0, length)
    End Function

    <Fact>
    Public Sub MissingFileSectionOrKeyGivesTheDefault()
        ' Deleting the file first exercises the branch where no file exists before anything is
        ' written.
        IO.File.Delete(file)
        Assert.Equal("fehlt", Read("Build", "System"))
        INIDatei.WritePrivateProfileString("Build", "System", "10", file)
        Assert.Equal("fehlt", Read("Build", "Edit"))
        Assert.Equal("fehlt", Read("User", "System"))
    End Sub

    <Fact>
    Public Sub KeyWrittenTwiceHoldsTheSecondValueOnce()
        INIDatei.WritePrivateProfileString("Build", "System", "10", file)
        INIDatei.WritePrivateProfileString("User", "Image", "a.iso", file)
        ' A lowercase section and an uppercase key still match, so the existing line becomes
        ' SYSTEM=11 instead of a second line being added.
        INIDatei.WritePrivateProfileString("build", "SYSTEM", "11", file)
        ' Edit is inserted at the end of [Build], before [User], not appended to the end of the
        ' file.
        INIDatei.WritePrivateProfileString("Build", "Edit", "Pro", file)
        Assert.Equal({"[Build]", "SYSTEM=11", "Edit=Pro", "[User]", "Image=a.iso"}, IO.File.ReadAllLines(file))
        Assert.Equal("11", Read("Build", "System"))
    End Sub

    <Fact>
    Public Sub ValueIsCutToTheBuffer()
        INIDatei.WritePrivateProfileString("User", "Image", "abcdef", file)
        Dim buffer As String = Space(4)
        ' An nSize of 4 leaves room for 3 characters, so abcdef is cut to abc and 3 is returned.
        Assert.Equal(3, INIDatei.GetPrivateProfileString("User", "Image", "", buffer, buffer.Length, file))
        Assert.Equal("abc", buffer)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(file)
    End Sub

End Class
