' Filters keystrokes in five numeric input boxes through one shared handler, letting only digits,
' comma, period and Backspace reach the text.
Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

#Region "Укрупнённые функции обработки событий со всех элементов объекта"

    Private Sub TextBox18v_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox18V.KeyPress, TextBox3V.KeyPress, TextBox4V.KeyPress, ToolStripTextBoxV1.KeyPress, ToolStripTextBoxV2.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
                ' Backspace is exempted so typed digits can still be erased.
                If e.KeyChar <> ControlChars.Back Then
                    ' Marking the event handled discards the character before the box inserts it.
                    e.Handled = True
                End If
            End If
        End If
    End Sub

#End Region

End Class
