''' <summary>
''' Checks that Edition keeps its button disabled until both choices are made, then writes Build.ini
''' and opens the Downloader.
''' </summary>
Public Class EditionTests
    Inherits UiTest

    <Fact>
    Public Sub WritesBuildIniAndOpensDownloader()
        Ui(Sub() Forms.Edition.Show())
        Dim edition As Edition = Shown(Of Edition)()
        Ui(Sub() edition.CB1.SelectedItem = "11")
        Assert.False(Ui(Function() edition.Button1.Enabled))
        Ui(Sub() edition.CB2.SelectedItem = "Pro")
        Assert.True(Ui(Function() edition.Button1.Enabled))
        Ui(Sub() edition.Button1.PerformClick())
        ' The folder starts empty, so [Build] holds exactly these two keys in the order they were
        ' written.
        Assert.Equal({"[Build]", "System=11", "Edit=Pro"}, File.ReadAllLines(Path.Combine(Folder, "Build.ini")))
        Assert.NotNull(Shown(Of Downloader)())
    End Sub

End Class
