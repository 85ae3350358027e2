' Creates an fStatus form and shows it modally, so StartForm returns only after it closes.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub StartForm()
        Dim f As New fStatus()

        f.ShowDialog()
    End Sub

End Class
