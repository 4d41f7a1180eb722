''' <summary>
''' Checks Update_Notes: its version label, its update-search spinner that a timer ends, and its
''' back and start buttons.
''' </summary>
Public Class UpdateNotesTests
    Inherits UiTest

    Private Function Open() As Update_Notes
        Ui(Sub() Forms.Update_Notes.Show())
        Return Shown(Of Update_Notes)()
    End Function

    <Fact>
    Public Sub ShowsTheVersion()
        Dim notes As Update_Notes = Open()
        ' The version is four dot-separated numbers.
        Assert.Matches("^Update-Version: \d+\.\d+\.\d+\.\d+$", Ui(Function() notes.L1.Text))
    End Sub

    <Fact>
    Public Sub UpdateSearchShowsTheSpinnerUntilTheTimerRestoresTheButton()
        Dim notes As Update_Notes = Open()
        Ui(Sub() notes.Button2.PerformClick())
        Assert.True(Ui(Function() notes.Loader.Visible AndAlso Not notes.Button2.Enabled))
        ' Waits up to 10 seconds for the timer to enable Button2 again.
        WaitFor(Function() notes.Button2.Enabled, 10)
        Assert.False(Ui(Function() notes.Loader.Visible))
    End Sub

    <Fact>
    Public Sub BackOpensForm1AndStartOpensEdition()
        Dim notes As Update_Notes = Open()
        Ui(Sub() notes.Button3.PerformClick())
        Assert.NotNull(Shown(Of Form1)())
        Assert.True(Ui(Function() notes.IsDisposed))
        ' Opens a new Update_Notes, because Button3 disposed the first one.
        Ui(Sub() Open().Button1.PerformClick())
        Assert.NotNull(Shown(Of Edition)())
    End Sub

End Class
