' Limits TextBox5 to digits and a comma decimal separator, and lets Enter press Button1. KeyPress
' filters the keys, and TextChanged turns any period into a comma.
Partial Public Class Добавить
    Inherits System.Windows.Forms.Form

    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        Try
            Dim i As Integer = TextBox5.SelectionStart
            If TextBox5.Text.Contains(".") Then
                TextBox5.Text = TextBox5.Text.Replace(".", ",")
                ' Assigning Text moves the caret, so it is put back; a one-for-one replacement
                ' keeps the length, so the old index still fits.
                TextBox5.SelectionStart = i
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        If Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "," OrElse e.KeyChar = "." Then

        Else
            If e.KeyChar <> ControlChars.Back Then
                ' Marking the key handled drops it; Backspace is still let through.
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then Me.Button1.PerformClick()

        Catch ex As Exception

        End Try
    End Sub

End Class
