' Creates an fStatus, calls its ShowDialog, and discards any exception raised.
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Private Sub StartForm()

        Try
            Dim sf As New fStatus
            sf.ShowDialog()
        Catch ex As Exception
        End Try

    End Sub
End Class
