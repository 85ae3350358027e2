' Restricts sixteen numeric text boxes to digits, comma, period and backspace at the keyboard,
' rewrites any period into a comma, and after each edit calls RASCHET while the shared MOZHNO
' value is 0. Two combo boxes write preset coefficients into TextBox11, TextBox13 and TextBox14,
' so those values travel the same TextChanged path and also lead to RASCHET. Two other combo boxes
' copy one row of the tables masgor, masver and masf (or masgor1, masver1 and masf1) into paired
' labels and text boxes, with the selected index choosing the row. Each TextChanged and
' SelectedIndexChanged handler discards any exception in an empty Catch.
Partial Public Class Механика_нагрузки
    Inherits System.Windows.Forms.Form

    'проверка вводимых символов'
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' The nested tests let a key through only if it is a digit, a comma, a period or
        ' backspace, and any other character is swallowed. For example, typing "7" passes the
        ' first test, while typing "a" fails all three and never reaches the text. Char.IsDigit
        ' accepts any Unicode decimal digit, not only 0 to 9.
        If Not (Char.IsDigit(e.KeyChar)) Then
            ' The period is let through here and later turned into a comma by
            ' TextBox1_TextChanged, so both separator keys end up as a comma in the text.
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    ' Setting Handled to True stops the character from being inserted, so the text
                    ' stays unchanged and TextChanged does not fire for that key.
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' The empty Catch below means any failure in the replacement or inside RASCHET leaves the
        ' box as it is and shows no message.
        Try
            ' The caret is saved first because assigning Text moves it to the start of the box.
            ' Each period is replaced by exactly one comma, so the saved index still points at the
            ' same place afterwards.
            Dim positionCursor As Integer = Me.TextBox1.SelectionStart
            If (TextBox1.Text.Contains(".")) Then
                ' Assigning Text raises TextChanged again inside this call, and that nested pass
                ' finds no period and may call RASCHET itself. With MOZHNO = 0, a typed period
                ' therefore leads to RASCHET running twice, once nested and once below. Example:
                ' "12" plus a typed "." becomes "12,", and the caret is put back at 3.
                TextBox1.Text = TextBox1.Text.Replace(".", ",")
                TextBox1.SelectionStart = positionCursor
            End If
            ' Recalculation runs on every change, so RASCHET also runs while the box is empty or
            ' holds only a lone comma.
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception
        End Try
    End Sub


    'проверка вводимых символов'
    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        ' The key rule is the same as for TextBox1, so "-" is rejected and a negative value cannot
        ' be typed here.
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub
    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox2.SelectionStart
            ' Replace converts every period at once, so text holding several periods, such as
            ' 2.5.1, becomes 2,5,1.
            If (TextBox2.Text.Contains(".")) Then
                TextBox2.Text = TextBox2.Text.Replace(".", ",")
                TextBox2.SelectionStart = positionCursor
            End If
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception
        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        ' Space is rejected as well, so "1 000" cannot be typed here, only "1000".
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub
    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox3.SelectionStart
            If (TextBox3.Text.Contains(".")) Then
                TextBox3.Text = TextBox3.Text.Replace(".", ",")
                ' Restoring the caret matters when a period is typed mid-text: in "15" with the
                ' caret at 1, typing "." gives "1,5" with the caret back at 2 rather than at the
                ' start.
                TextBox3.SelectionStart = positionCursor
            End If
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception
        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4.KeyPress
        ' The letter "e" is rejected, so exponent forms such as 1e3 cannot be typed into this box.
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub
    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox4.SelectionStart
            If (TextBox4.Text.Contains(".")) Then
                TextBox4.Text = TextBox4.Text.Replace(".", ",")
                TextBox4.SelectionStart = positionCursor
            End If
            ' RASCHET is skipped entirely while MOZHNO is anything other than 0, though the
            ' period-to-comma rewrite above still happens.
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception
        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub
    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox5.SelectionStart
            If (TextBox5.Text.Contains(".")) Then
                TextBox5.Text = TextBox5.Text.Replace(".", ",")
                TextBox5.SelectionStart = positionCursor
            End If
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception
        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub
    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox6.SelectionStart
            If (TextBox6.Text.Contains(".")) Then
                TextBox6.Text = TextBox6.Text.Replace(".", ",")
                TextBox6.SelectionStart = positionCursor
            End If
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception
        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub
    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox7.SelectionStart
            If (TextBox7.Text.Contains(".")) Then
                TextBox7.Text = TextBox7.Text.Replace(".", ",")
                TextBox7.SelectionStart = positionCursor
            End If
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception
        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox8.SelectionStart
            If (TextBox8.Text.Contains(".")) Then
                TextBox8.Text = TextBox8.Text.Replace(".", ",")
                TextBox8.SelectionStart = positionCursor
            End If
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception
        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox9_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox9.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox9_TextChanged(sender As Object, e As EventArgs) Handles TextBox9.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox9.SelectionStart
            If (TextBox9.Text.Contains(".")) Then
                TextBox9.Text = TextBox9.Text.Replace(".", ",")
                TextBox9.SelectionStart = positionCursor
            End If
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception
        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox10.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox10_TextChanged(sender As Object, e As EventArgs) Handles TextBox10.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox10.SelectionStart
            If (TextBox10.Text.Contains(".")) Then
                TextBox10.Text = TextBox10.Text.Replace(".", ",")
                TextBox10.SelectionStart = positionCursor
            End If
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception

        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox11_TextChanged(sender As Object, e As EventArgs) Handles TextBox11.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox11.SelectionStart
            If (TextBox11.Text.Contains(".")) Then
                TextBox11.Text = TextBox11.Text.Replace(".", ",")
                TextBox11.SelectionStart = positionCursor
            End If
            ' This box also receives the coefficient that ComboBox1 writes, so a selection there
            ' passes through this handler and triggers RASCHET like a typed value.
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception

        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox12_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox12.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub
    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs) Handles TextBox12.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox12.SelectionStart
            If (TextBox12.Text.Contains(".")) Then
                TextBox12.Text = TextBox12.Text.Replace(".", ",")
                TextBox12.SelectionStart = positionCursor
            End If
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception
        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox13_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox13.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox13_TextChanged(sender As Object, e As EventArgs) Handles TextBox13.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox13.SelectionStart
            If (TextBox13.Text.Contains(".")) Then
                TextBox13.Text = TextBox13.Text.Replace(".", ",")
                TextBox13.SelectionStart = positionCursor
            End If
            ' ComboBox2 writes r1 into this box, so its selection reaches RASCHET through here.
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception

        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox14_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox14.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox14_TextChanged(sender As Object, e As EventArgs) Handles TextBox14.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox14.SelectionStart
            If (TextBox14.Text.Contains(".")) Then
                TextBox14.Text = TextBox14.Text.Replace(".", ",")
                TextBox14.SelectionStart = positionCursor
            End If
            ' ComboBox2 writes r2 into this box, which is the second of its two writes.
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception

        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox15_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox15.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox15_TextChanged(sender As Object, e As EventArgs) Handles TextBox15.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox15.SelectionStart
            If (TextBox15.Text.Contains(".")) Then
                TextBox15.Text = TextBox15.Text.Replace(".", ",")
                TextBox15.SelectionStart = positionCursor
            End If
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception

        End Try
    End Sub
    'проверка вводимых символов'
    Private Sub TextBox16_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox16.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If (e.KeyChar <> "," And e.KeyChar <> ".") Then
                If (e.KeyChar <> ControlChars.Back) Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    'проверка на наличие в строке символа    . - который не разрешен'
    Private Sub TextBox16_TextChanged(sender As Object, e As EventArgs) Handles TextBox16.TextChanged
        Try
            Dim positionCursor As Integer = Me.TextBox16.SelectionStart
            If (TextBox16.Text.Contains(".")) Then
                TextBox16.Text = TextBox16.Text.Replace(".", ",")
                TextBox16.SelectionStart = positionCursor
            End If
            ' TextBox16 follows the same path as the other boxes, so editing it also triggers
            ' RASCHET when MOZHNO is 0.
            If (MOZHNO = 0) Then RASCHET()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            ' Each index writes one coefficient into TextBox11 using a comma separator, which
            ' matches the form the TextChanged handlers keep. Index -1 (no selection), or any
            ' index above 5, matches no line and leaves TextBox11 unchanged.
            If ComboBox1.SelectedIndex = 0 Then TextBox11.Text = "0,8"     'канатная подвеска с металлическими опреами'
            If ComboBox1.SelectedIndex = 1 Then TextBox11.Text = "0,5"     'вставка из сухой древесины'
            If ComboBox1.SelectedIndex = 2 Then TextBox11.Text = "0,6"     'вставка из мокрой древесины'
            If ComboBox1.SelectedIndex = 3 Then TextBox11.Text = "0,5"     'рессорные изоляторы'
            If ComboBox1.SelectedIndex = 4 Then TextBox11.Text = "0,6"     'рессорные изоляторы безоттяжных опорах'
            ' Indices 1 and 3 both give 0,5, and indices 2 and 4 both give 0,6, so the text in
            ' TextBox11 alone does not show which option was chosen.
            If ComboBox1.SelectedIndex = 5 Then TextBox11.Text = "0"       'поддерживающие зажимы скольжения и безизоляторная подвеска'
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            ' The two boxes are written one after another, and each write raises its own
            ' TextChanged. Switching from index 0 to 1 first sets TextBox13 to 1,1 while TextBox14
            ' still holds 1. With MOZHNO = 0, RASCHET runs once with that mixed pair and again
            ' after TextBox14 becomes 0,5.
            If ComboBox2.SelectedIndex = 0 Then
                TextBox13.Text = "1,3"  ' r1'
                TextBox14.Text = "1"  ' r2'
            End If     'обычный режим'
            If ComboBox2.SelectedIndex = 1 Then
                TextBox13.Text = "1,1"   ' r1'
                TextBox14.Text = "0,5"    ' r2'
            End If     'аварийный режим'
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBoxR4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxR4.SelectedIndexChanged
        Try
            ' Column 0 of the selected row of masgor goes to the label and column 1 to the text
            ' box, and masver fills the R5 pair the same way. All three tables are read with the
            ' same index, so each needs at least as many rows as ComboBoxR4 has items. With no
            ' selection, SelectedIndex is -1, the first array read throws, and the Catch leaves
            ' every R control as it was.
            LabelR4.Text = masgor(ComboBoxR4.SelectedIndex, 0)
            TextBoxR4.Text = masgor(ComboBoxR4.SelectedIndex, 1)
            LabelR5.Text = masver(ComboBoxR4.SelectedIndex, 0)
            TextBoxR5.Text = masver(ComboBoxR4.SelectedIndex, 1)
            LabelR11.Text = " = "
            ' Format with "0.00" rounds to two decimals and uses the current culture's decimal
            ' separator, so under a comma culture 1.5 shows as 1,50.
            TextBoxR11.Text = Format(masf(ComboBoxR4.SelectedIndex), "0.00")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBoxl4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxL4.SelectedIndexChanged
        Try
            ' This handler mirrors ComboBoxR4 for the L controls, reading masgor1, masver1 and
            ' masf1 at ComboBoxL4's index. If a read throws partway through, the controls already
            ' written keep their new values and the rest keep their old ones.
            LabelL4.Text = masgor1(ComboBoxL4.SelectedIndex, 0)
            TextBoxL4.Text = masgor1(ComboBoxL4.SelectedIndex, 1)
            LabelL5.Text = masver1(ComboBoxL4.SelectedIndex, 0)
            TextBoxL5.Text = masver1(ComboBoxL4.SelectedIndex, 1)
            LabelL11.Text = " = "
            ' A failure on any earlier line in the Try skips this one, so TextBoxL11 keeps its
            ' previous value.
            TextBoxL11.Text = Format(masf1(ComboBoxL4.SelectedIndex), "0.00")
        Catch ex As Exception

        End Try
    End Sub


End Class
