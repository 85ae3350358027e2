' Holds event handlers for a geometry-correction form: one restricts typing in the numeric text
' boxes, the other reloads the editable fields from the matching "B" fields and shows a
' confirmation toast. Any exception in the reload is swallowed.
Partial Public Class Корректировка_новая_геометрия
    Inherits System.Windows.Forms.Form

    Private Sub TextBox7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox7.KeyPress, TextBox1.KeyPress, TextBox2.KeyPress, TextBox3.KeyPress, TextBox5.KeyPress
        ' Only digits, comma, period and Backspace get through; any other typed key is marked
        ' handled so it never reaches the box.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            TextBox7.Text = TextBox7B.Text
            ' An empty source clears the combo box instead of putting an empty string into it.
            If TextBox6B.Text = "" Then
                ComboBox6.Text = Nothing
            Else
                ComboBox6.Text = TextBox6B.Text
            End If
            TextBox5.Text = TextBox5B.Text
            If TextBox4B.Text = "" Then
                ComboBox4.Text = Nothing
            Else
                ComboBox4.Text = TextBox4B.Text
            End If
            TextBox3.Text = TextBox3B.Text
            TextBox2.Text = TextBox2B.Text
            TextBox1.Text = TextBox1B.Text

            Try
                ' rng.Next(2000, 2000) always returns 2000, and the height is always 100, because
                ' each upper bound equals its lower bound.
                Dim toast = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {
                        .Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
End Class
