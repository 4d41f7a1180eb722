Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one thread with a message loop, as the program does, and gives
''' each test a fresh working folder for the .ini files and ESD.
''' </summary>
Public MustInherit Class UiTest
    Implements IDisposable

    Private Shared ReadOnly host As Control = StartUiThread()
    Protected ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "wb-" & Guid.NewGuid().ToString("N"))).FullName

    Friend Shared ReadOnly Property Forms As Windows_Build.My.MyProject.MyForms
        Get
            Return Windows_Build.My.MyProject.Forms
        End Get
    End Property

    Protected Sub New()
        Environment.CurrentDirectory = Folder
        Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
    End Sub

    Private Shared Function StartUiThread() As Control
        Dim ready As New ManualResetEvent(False)
        Dim created As Control = Nothing
        Dim uiThread As New Thread(Sub()
                                     Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
                                     Try
                                         created = New Control()
                                         Dim handle As IntPtr = created.Handle
                                     Finally
                                         ready.Set()
                                     End Try
                                     Application.Run()
                                 End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        ready.WaitOne()
        Return created
    End Function

    ''' <summary>Runs on the UI thread and waits for the result.</summary>
    Protected Shared Function Ui(Of T)(work As Func(Of T)) As T
        Return DirectCast(host.Invoke(work), T)
    End Function

    Protected Shared Sub Ui(work As Action)
        host.Invoke(work)
    End Sub

    ''' <summary>Starts work on the UI thread without waiting, for steps that open a modal message box.</summary>
    Protected Shared Sub Post(work As Action)
        host.BeginInvoke(work)
    End Sub

    Protected Shared Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 30)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do Until Ui(condition)
            If Date.Now > deadline Then Throw New TimeoutException("Bedingung nicht erfüllt")
            Thread.Sleep(100)
        Loop
    End Sub

    Protected Shared Function Shown(Of TForm As Form)() As TForm
        Return Ui(Function() Application.OpenForms.OfType(Of TForm)().FirstOrDefault(Function(f) f.Visible))
    End Function

    ''' <summary>Waits for a message box and answers it; returns its text.</summary>
    Protected Shared Function Answer(result As DialogResult) As String
        Dim box As Form = Nothing
        WaitFor(Function()
                    box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                    Return box IsNot Nothing
                End Function)
        Return Ui(Function()
                      box.DialogResult = result
                      Return box.Text
                  End Function)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui(Sub()
               For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                   form.Close()
               Next
           End Sub)
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(Folder, True)
    End Sub

End Class
