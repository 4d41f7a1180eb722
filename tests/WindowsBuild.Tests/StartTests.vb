''' <summary>
''' Checks that the application's main form is Form1 and that its button opens Update_Notes and
''' disposes Form1.
''' </summary>
Public Class StartTests
    Inherits UiTest

    ''' <summary>
    ''' This subclass makes the protected OnCreateMainForm reachable, so the test gets the main form
    ''' without running the application.
    ''' </summary>
    Private Class App
        Inherits Windows_Build.My.MyApplication

        Public Function CreateMainForm() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    <Fact>
    Public Sub MainFormIsForm1AndItsButtonOpensUpdateNotes()
        Dim main As Form = Ui(Function() New App().CreateMainForm())
        Assert.Same(Ui(Function() Forms.Form1), main)
        Ui(Sub() main.Show())
        Ui(Sub() DirectCast(main, Form1).Button1.PerformClick())
        Assert.NotNull(Shown(Of Update_Notes)())
        Assert.True(Ui(Function() main.IsDisposed))
    End Sub

End Class
