' Stand-in for WMI's ManagementEventWatcher (System.Management), which Mono cannot run: it does not
' evaluate the query; it raises EventArrived whenever the machine's list of drives changes.
Namespace Global.System.Management

    Public Delegate Sub EventArrivedEventHandler(sender As Object, e As EventArrivedEventArgs)

    Public Class EventArrivedEventArgs
        Inherits EventArgs
    End Class

    Public Class ManagementEventWatcher

        Private poller As Timer
        Private context As SynchronizationContext
        Private drives As String()

        Public Event EventArrived As EventArrivedEventHandler

        Public Sub New(query As String)
        End Sub

        ''' <summary>Starts (or restarts) watching; events are posted to the calling thread.</summary>
        Public Sub Start()
            [Stop]()
            context = If(SynchronizationContext.Current, New SynchronizationContext())
            drives = DriveNames()
            poller = New Timer(AddressOf Poll, Nothing, 1000, 1000)
        End Sub

        Public Sub [Stop]()
            If poller IsNot Nothing Then poller.Dispose()
            poller = Nothing
        End Sub

        Private Sub Poll(state As Object)
            Dim now As String() = DriveNames()
            If now.SequenceEqual(drives) Then Return
            drives = now
            context.Post(Sub() RaiseEvent EventArrived(Me, New EventArrivedEventArgs()), Nothing)
        End Sub

        Private Shared Function DriveNames() As String()
            Return DriveInfo.GetDrives().Select(Function(d) d.Name).ToArray()
        End Function

    End Class

End Namespace
