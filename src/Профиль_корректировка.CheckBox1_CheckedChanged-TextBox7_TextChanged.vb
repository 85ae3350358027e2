' Handles numeric entry on a profile-correction form. Four check boxes each enable or disable one
' text box, and six text boxes accept only digits, comma, period and backspace from the keyboard.
' Unchecking a box disables its field and paints it green; checking it restores white and editing.
' Each field's TextChanged handler turns any period into a comma, so typed and pasted text both
' end up with a comma as the decimal separator. TextBox1 alone also accepts a minus sign, and
' TextBox1 and TextBox7 have no check box controlling them here.
Imports TELREVAN.ОбщиеПодпрограммы
Imports System.Data.SqlServerCe
Partial Public Class Профиль_корректировка
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below bind these controls' events to the
    ''' handlers.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' CheckBox1 controls TextBox2. The field's state follows Checked directly, so the handler
    ''' gives the same result whether the box is clicked or Checked is set in code. Green marks a
    ''' field that is switched off.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Try
            If CheckBox1.Checked = False Then
                TextBox2.Enabled = False
                TextBox2.BackColor = Color.Green
            Else
                TextBox2.Enabled = True
                TextBox2.BackColor = Color.White
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        ' Setting Handled stops the key from reaching the box. Digits, comma and period pass the
        ' outer test. Backspace (character code 8) fails that test but is let through by the inner
        ' one, so deleting still works.
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        Try
            ' The caret is saved first because assigning Text moves it to the start. Replace swaps
            ' one character for one, so the length stays the same and the saved position is still
            ' valid. For example, typing "1." with the caret at 2 gives "1," with the caret back
            ' at 2.
            Dim cursorPosition As Integer = TextBox2.SelectionStart
            If TextBox2.Text.Contains(".") Then
                ' Assigning Text raises TextChanged again. That nested call finds no period and
                ' changes nothing, so the re-entry stops after one level.
                TextBox2.Text = TextBox2.Text.Replace(".", ",")
                TextBox2.SelectionStart = cursorPosition
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Same gating as CheckBox1, here pairing CheckBox2 with TextBox3.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        Try
            If CheckBox2.Checked = False Then
                TextBox3.Enabled = False
                TextBox3.BackColor = Color.Green
            Else
                TextBox3.Enabled = True
                TextBox3.BackColor = Color.White
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same key filter as TextBox2: digits, comma, period and backspace only.
    ''' </summary>
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same period-to-comma rewrite with caret restore as TextBox2.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        Try
            Dim cursorPosition As Integer = TextBox3.SelectionStart
            If TextBox3.Text.Contains(".") Then
                TextBox3.Text = TextBox3.Text.Replace(".", ",")
                TextBox3.SelectionStart = cursorPosition
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Pairs CheckBox3 with TextBox4: unchecked disables it and paints it green, checked enables it
    ''' and paints it white.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        Try
            If CheckBox3.Checked = False Then
                TextBox4.Enabled = False
                TextBox4.BackColor = Color.Green
            Else
                TextBox4.Enabled = True
                TextBox4.BackColor = Color.White
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same key filter as TextBox2.
    ''' </summary>
    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
        Try
            Dim cursorPosition As Integer = TextBox4.SelectionStart
            If TextBox4.Text.Contains(".") Then
                TextBox4.Text = TextBox4.Text.Replace(".", ",")
                TextBox4.SelectionStart = cursorPosition
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Pairs CheckBox4 with TextBox5 in the same way as the other check boxes.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        Try
            If CheckBox4.Checked = False Then
                TextBox5.Enabled = False
                TextBox5.BackColor = Color.Green
            Else
                TextBox5.Enabled = True
                TextBox5.BackColor = Color.White
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rewrite as TextBox2; the saved caret position stays valid because the length does not
    ''' change.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        Try
            Dim cursorPosition As Integer = TextBox5.SelectionStart
            If TextBox5.Text.Contains(".") Then
                TextBox5.Text = TextBox5.Text.Replace(".", ",")
                TextBox5.SelectionStart = cursorPosition
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Unlike the other fields, TextBox1 also lets "-" through. The filter looks only at the
        ' key, not the caret, so a minus is accepted at any position in the text.
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' TextBox1 has no check box here, so it stays editable and only gets the comma rewrite.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Try
            Dim cursorPosition As Integer = TextBox1.SelectionStart
            If TextBox1.Text.Contains(".") Then
                TextBox1.Text = TextBox1.Text.Replace(".", ",")
                TextBox1.SelectionStart = cursorPosition
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' TextBox7 uses the same filter as TextBox2 and does not accept a minus.
    ''' </summary>
    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        Try
            Dim cursorPosition As Integer = TextBox7.SelectionStart
            If TextBox7.Text.Contains(".") Then
                TextBox7.Text = TextBox7.Text.Replace(".", ",")
                TextBox7.SelectionStart = cursorPosition
            End If
        Catch ex As Exception
        End Try

    End Sub


End Class
