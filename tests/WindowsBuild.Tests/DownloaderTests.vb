''' <summary>
''' Needs the download server stand-in (stubs/download-server) serving the folder that
''' WINDOWS_BUILD_IMAGES names, as tests/run.sh starts it.
''' </summary>
Public Class DownloaderTests
    Inherits UiTest

    ''' <summary>
    ''' Folder the download server serves; each test places or deletes image files here to decide
    ''' what the Downloader can fetch.
    ''' </summary>
    Private Shared ReadOnly Served As String = Environment.GetEnvironmentVariable("WINDOWS_BUILD_IMAGES")

    ''' <summary>Chooses build and edition in Edition, which writes Build.ini and opens the Downloader.</summary>
    Private Shared Function Choose(build As String, edit As String) As Downloader
        ' Runs on the UI thread, so the forms are created and clicked there, and the click writes
        ' Build.ini into this test's folder.
        Ui(Sub()
               Forms.Edition.Show()
               Forms.Edition.CB1.SelectedItem = build
               Forms.Edition.CB2.SelectedItem = edit
               Forms.Edition.Button1.PerformClick()
           End Sub)
        ' Returns the visible Downloader, or Nothing if the click did not open one.
        Return Shown(Of Downloader)()
    End Function

    <Fact>
    Public Sub DownloadsTheChosenImageIntoESDAndOpensFrage1()
        ' New Byte(3000000) holds 3000001 bytes, and seed 11 makes the content the same on every
        ' run, so the download can be compared byte for byte.
        Dim image As Byte() = New Byte(3000000) {}
        Call New Random(11).NextBytes(image)
        ' The file is served as ...x64v1.iso but expected in ESD as ...x64.iso, so the test also
        ' checks which name the download is stored under.
        File.WriteAllBytes(Path.Combine(Served, "Win11_22H2_German_x64v1.iso"), image)
        Choose("11", "Pro")
        ' Allows 60 seconds instead of the default 30, because the whole image must be transferred
        ' first.
        WaitFor(Function() Shown(Of Frage1)() IsNot Nothing, 60)
        Assert.Equal(image, File.ReadAllBytes(Path.Combine(Folder, "ESD", "Win11_22H2_German_x64.iso")))
        Assert.Equal({"[User]", "Image=.\ESD\Win11_22H2_German_x64.iso"}, File.ReadAllLines(Path.Combine(Folder, "User.ini")))
    End Sub

    <Fact>
    Public Sub ImageAlreadyInESDSkipsTheDownloadWhenAnsweredYes()
        Directory.CreateDirectory(Path.Combine(Folder, "ESD"))
        File.WriteAllText(Path.Combine(Folder, "ESD", "Win10_22H2_German_x64.iso"), "vorhanden")
        ' Post instead of Ui, because the Downloader shows a modal box that must be answered from
        ' this thread while the UI thread waits.
        Post(Sub() Forms.Downloader.Show())
        Assert.Equal("Dateien gefunden", Answer(DialogResult.Yes))
        WaitFor(Function() Shown(Of Frage1)() IsNot Nothing)
        Assert.Equal("vorhanden", File.ReadAllText(Path.Combine(Folder, "ESD", "Win10_22H2_German_x64.iso")))
        ' Keeping the existing file writes no User.ini.
        Assert.False(File.Exists(Path.Combine(Folder, "User.ini")))
    End Sub

    <Fact>
    Public Sub ImageMissingOnTheServerShowsTheDownloadError()
        File.Delete(Path.Combine(Served, "Win10_22H2_German_x64.iso"))
        Dim downloader As Downloader = Choose("10", "Home")
        WaitFor(Function() downloader.lblSpeed.Text.StartsWith("Fehler"))
        Assert.Matches("^Fehler beim Herunterladen der Datei: .*404", Ui(Function() downloader.lblSpeed.Text))
        ' After the error the spinner is hidden and Button1 is enabled again, so the user can
        ' retry.
        Assert.False(Ui(Function() downloader.Loader.Visible))
        Assert.True(Ui(Function() downloader.Button1.Enabled))
    End Sub

End Class
