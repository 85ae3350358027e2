' Filters typing in one text box so that only digits, comma, period and backspace get through.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    Private Sub TextBox19v_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox19V.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            ' Setting Handled drops the key, and backspace is exempt so characters can still be
            ' deleted.
            If Not e.KeyChar = ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub

End Class
