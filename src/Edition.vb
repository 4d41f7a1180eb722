''' <summary>
''' Saves the two combo-box choices to Build.ini and replaces itself with the Downloader form.
''' </summary>
Public Class Edition

    Private Sub CB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB1.SelectedIndexChanged, CB2.SelectedIndexChanged
        ' "Weiter" bleibt gesperrt, bis Version und Edition gewählt sind.
        Button1.Enabled = CB1.Text <> "" AndAlso CB2.Text <> ""
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' The relative path puts Build.ini in the current working directory, and a System key
            ' already in [Build] is replaced rather than repeated.
            INIDatei.WritePrivateProfileString("Build", "System", CB1.Text, ".\Build.ini")
            INIDatei.WritePrivateProfileString("Build", "Edit", CB2.Text, ".\Build.ini")
            Downloader.Show() : Me.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
