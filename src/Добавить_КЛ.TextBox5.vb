' Limits TextBox5 to digits with a comma as the decimal separator, and lets Enter submit through
' Button1.
Partial Public Class Добавить_КЛ
    Inherits System.Windows.Forms.Form

    Private Sub TextBox5_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Runs Button1's click handler as a mouse click would.
                Button1.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            ' Backspace passes through so typed digits can still be deleted.
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        Try
            Dim cp = TextBox5.SelectionStart
            If TextBox5.Text.Contains(".") Then
                ' A typed dot becomes a comma. Setting Text raises TextChanged again, which finds
                ' no dot and stops there. Setting Text also moves the caret, so cp puts it back.
                TextBox5.Text = TextBox5.Text.Replace(".", ",")
                TextBox5.SelectionStart = cp
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
