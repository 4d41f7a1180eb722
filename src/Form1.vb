''' <summary>
''' Start form whose single button opens Update_Notes and closes itself.
''' </summary>
Public Class Form1

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Update_Notes.Show() : Me.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
