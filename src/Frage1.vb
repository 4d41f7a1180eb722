''' <summary>
''' Asks where to go next: Button1 opens ISO_To_USB and Button2 opens Backround_Service, and either
''' way this form closes.
''' </summary>
Public Class Frage1

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ISO_To_USB.Show() : Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Backround_Service.Show() : Me.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
