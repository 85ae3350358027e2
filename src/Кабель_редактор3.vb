''' <summary>
''' A dialog that builds one caret-separated text from a set of numeric boxes and two check boxes,
''' then writes it into column 17 of the DataGridView1 grid on the Кабель_редактор form. The check
''' box pair and Kamera pick the leading label and which boxes feed the fields. Button2 writes only
''' to the grid's current row, while Button1 writes to every matching row. The KeyPress and
''' TextChanged handlers keep the boxes to digits with a comma separator so CDbl can parse them.
''' Closing the form by any path re-enables Кабель_редактор.
''' </summary>
Public Class Кабель_редактор3
    ''' <summary>
    ''' Переменная хранит тип камеры "0" - это кгс, "1"  - это кгзс
    ''' </summary>
    Public Kamera As String
    ''' <summary>
    ''' Runs on every close, whether from a button or the window frame, so Кабель_редактор is always
    ''' set back to Enabled; any error here is ignored.
    ''' </summary>
    Private Sub Кабель_редактор1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Кабель_редактор.Enabled = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds the text and writes it only to the row of the grid's current cell; the form closes
    ''' only if building and writing both succeed.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Dim txt As String = ""
            ' With neither box checked, the label is the one-prokol variant for Kamera "0" or the
            ' other camera, followed by all five boxes in order 4, 5, 6, 7, 8, visible or not.
            If (Me.CheckBox1GS.Checked = False And Me.CheckBox3GS.Checked = False) Then
                If (Me.Kamera = "0") Then txt = "1) ГНБ 1 прокол" Else txt = "4) ГШБ 1 прокол"
                txt += "^" + Me.TextBox4GS.Text + "^" + Me.TextBox5GS.Text
                txt += "^" + Me.TextBox6GS.Text + "^" + Me.TextBox7GS.Text + "^" + Me.TextBox8GS.Text
            End If

            ' Exactly one box checked selects the two-prokol label; the two inner branches below
            ' are mutually exclusive.
            If (Me.CheckBox1GS.Checked = True And Me.CheckBox3GS.Checked = False) Or (Me.CheckBox1GS.Checked = False And Me.CheckBox3GS.Checked = True) Then
                If (Me.Kamera = "0") Then txt = "2) ГНБ 2 прокола" Else txt = "5) ГШБ 2 прокола"
                If (Me.CheckBox1GS.Checked = True And Me.CheckBox3GS.Checked = False) Then
                    ' The first value is halved into two fields; for example TextBox4GS "10" gives
                    ' "^5^5", then TextBox6GS, the fixed "720" and TextBox7GS follow. Empty or
                    ' non-numeric text makes CDbl throw, the catch swallows it, and the grid and
                    ' form stay unchanged.
                    txt += "^" + CStr(CDbl(Me.TextBox4GS.Text) / 2) + "^" + CStr(CDbl(Me.TextBox4GS.Text) / 2)
                    txt += "^" + Me.TextBox6GS.Text + "^" + "720" + "^" + Me.TextBox7GS.Text
                End If
                ' Mirror of the branch above using TextBox5GS halved, then TextBox7GS, "720" and
                ' TextBox8GS.
                If (Me.CheckBox1GS.Checked = False And Me.CheckBox3GS.Checked = True) Then
                    txt += "^" + CStr(CDbl(Me.TextBox5GS.Text) / 2) + "^" + CStr(CDbl(Me.TextBox5GS.Text) / 2)
                    txt += "^" + Me.TextBox7GS.Text + "^" + "720" + "^" + Me.TextBox8GS.Text
                End If
            End If

            ' Both boxes checked gives the three-prokol label with the same five fields as the
            ' unchecked case.
            If (Me.CheckBox1GS.Checked = True And Me.CheckBox3GS.Checked = True) Then
                If (Me.Kamera = "0") Then txt = "3) ГНБ 3 прокола" Else txt = "6) ГШБ 3 прокола"
                txt += "^" + Me.TextBox4GS.Text + "^" + Me.TextBox5GS.Text
                txt += "^" + Me.TextBox6GS.Text + "^" + Me.TextBox7GS.Text + "^" + Me.TextBox8GS.Text
            End If

            Кабель_редактор.DataGridView1.Rows(Кабель_редактор.DataGridView1.CurrentCell.RowIndex).Cells(17).Value = txt.ToString

            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the same text as Button2_Click, then applies it to all qualifying rows instead of
    ''' just the current one.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim txt As String = ""
            If (Me.CheckBox1GS.Checked = False And Me.CheckBox3GS.Checked = False) Then
                If (Me.Kamera = "0") Then txt = "1) ГНБ 1 прокол" Else txt = "4) ГШБ 1 прокол"
                txt += "^" + Me.TextBox4GS.Text + "^" + Me.TextBox5GS.Text
                txt += "^" + Me.TextBox6GS.Text + "^" + Me.TextBox7GS.Text + "^" + Me.TextBox8GS.Text
            End If

            If (Me.CheckBox1GS.Checked = True And Me.CheckBox3GS.Checked = False) Or (Me.CheckBox1GS.Checked = False And Me.CheckBox3GS.Checked = True) Then
                If (Me.Kamera = "0") Then txt = "2) ГНБ 2 прокола" Else txt = "5) ГШБ 2 прокола"
                If (Me.CheckBox1GS.Checked = True And Me.CheckBox3GS.Checked = False) Then
                    txt += "^" + CStr(CDbl(Me.TextBox4GS.Text) / 2) + "^" + CStr(CDbl(Me.TextBox4GS.Text) / 2)
                    txt += "^" + Me.TextBox6GS.Text + "^" + "720" + "^" + Me.TextBox7GS.Text
                End If
                If (Me.CheckBox1GS.Checked = False And Me.CheckBox3GS.Checked = True) Then
                    txt += "^" + CStr(CDbl(Me.TextBox5GS.Text) / 2) + "^" + CStr(CDbl(Me.TextBox5GS.Text) / 2)
                    txt += "^" + Me.TextBox7GS.Text + "^" + "720" + "^" + Me.TextBox8GS.Text
                End If
            End If

            If (Me.CheckBox1GS.Checked = True And Me.CheckBox3GS.Checked = True) Then
                If (Me.Kamera = "0") Then txt = "3) ГНБ 3 прокола" Else txt = "6) ГШБ 3 прокола"
                txt += "^" + Me.TextBox4GS.Text + "^" + Me.TextBox5GS.Text
                txt += "^" + Me.TextBox6GS.Text + "^" + Me.TextBox7GS.Text + "^" + Me.TextBox8GS.Text
            End If

            ' Each row must have True in column 1, be visible and hold "Закрытый переход" in
            ' column 6. Rows whose column 17 already contains "7) Кривое ГНБ" are skipped. The
            ' current cell moves to column 3 of each updated row, so it ends on the last one
            ' updated.
            For i = 0 To Кабель_редактор.DataGridView1.Rows.Count - 1
                If CBool(Кабель_редактор.DataGridView1(1, i).Value = True And Кабель_редактор.DataGridView1.Rows(i).Visible = True And Кабель_редактор.DataGridView1.Rows(i).Cells(6).Value = "Закрытый переход") Then
                    If Not Convert.ToString(Кабель_редактор.DataGridView1.Rows(i).Cells(17).Value).Contains("7) Кривое ГНБ") Then
                        Кабель_редактор.DataGridView1.Rows(i).Cells(17).Value = txt.ToString
                        Кабель_редактор.DataGridView1.CurrentCell = Кабель_редактор.DataGridView1.Item(3, i)
                    End If
                End If
            Next

            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows TextBox4GS, TextBox6GS and their labels only while CheckBox1GS is checked. Hiding them
    ''' does not clear them, and the button handlers still read hidden boxes in some branches.
    ''' </summary>
    Private Sub CheckBox1GS_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1GS.CheckedChanged
        Try
            If Me.CheckBox1GS.Checked = True Then
                Me.Label54.Visible = True
                Me.Label51.Visible = True
                Me.TextBox6GS.Visible = True
                Me.TextBox4GS.Visible = True
            Else
                Me.Label54.Visible = False
                Me.Label51.Visible = False
                Me.TextBox6GS.Visible = False
                Me.TextBox4GS.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows TextBox5GS, TextBox8GS and their labels only while CheckBox3GS is checked, the
    ''' counterpart of CheckBox1GS_CheckedChanged.
    ''' </summary>
    Private Sub CheckBox3GS_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3GS.CheckedChanged
        Try
            If Me.CheckBox3GS.Checked = True Then
                Me.Label52.Visible = True
                Me.Label49.Visible = True
                Me.TextBox8GS.Visible = True
                Me.TextBox5GS.Visible = True
            Else
                Me.Label52.Visible = False
                Me.Label49.Visible = False
                Me.TextBox8GS.Visible = False
                Me.TextBox5GS.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Allows only digits, comma, dot and backspace (Chr(8)); marking any other key Handled stops
    ''' it reaching the box.
    ''' </summary>
    Private Sub TextBox4GS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4GS.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Chr(8) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Turns every dot into a comma, so "12." becomes "12,". Assigning Text moves the caret, so the
    ''' saved SelectionStart puts it back. The assignment raises TextChanged again, but that pass
    ''' finds no dot and stops.
    ''' </summary>
    Private Sub TextBox4GS_TextChanged(sender As Object, e As EventArgs) Handles TextBox4GS.TextChanged
        Try
            Dim pos As Integer = Me.TextBox4GS.SelectionStart
            If Me.TextBox4GS.Text.Contains(".") Then
                Me.TextBox4GS.Text = Me.TextBox4GS.Text.Replace(".", ",")
                Me.TextBox4GS.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as TextBox4GS_KeyPress.
    ''' </summary>
    Private Sub TextBox5GS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5GS.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Chr(8) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same dot-to-comma rewrite and caret restore as TextBox4GS_TextChanged.
    ''' </summary>
    Private Sub TextBox5GS_TextChanged(sender As Object, e As EventArgs) Handles TextBox5GS.TextChanged
        Try
            Dim pos As Integer = Me.TextBox5GS.SelectionStart
            If Me.TextBox5GS.Text.Contains(".") Then
                Me.TextBox5GS.Text = Me.TextBox5GS.Text.Replace(".", ",")
                Me.TextBox5GS.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as TextBox4GS_KeyPress.
    ''' </summary>
    Private Sub TextBox6GS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6GS.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Chr(8) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same dot-to-comma rewrite as TextBox4GS_TextChanged.
    ''' </summary>
    Private Sub TextBox6GS_TextChanged(sender As Object, e As EventArgs) Handles TextBox6GS.TextChanged
        Try
            Dim pos As Integer = Me.TextBox6GS.SelectionStart
            If Me.TextBox6GS.Text.Contains(".") Then
                Me.TextBox6GS.Text = Me.TextBox6GS.Text.Replace(".", ",")
                Me.TextBox6GS.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as TextBox4GS_KeyPress.
    ''' </summary>
    Private Sub TextBox7GS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7GS.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Chr(8) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same dot-to-comma rewrite as TextBox4GS_TextChanged.
    ''' </summary>
    Private Sub TextBox7GS_TextChanged(sender As Object, e As EventArgs) Handles TextBox7GS.TextChanged
        Try
            Dim pos As Integer = Me.TextBox7GS.SelectionStart
            If Me.TextBox7GS.Text.Contains(".") Then
                Me.TextBox7GS.Text = Me.TextBox7GS.Text.Replace(".", ",")
                Me.TextBox7GS.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as TextBox4GS_KeyPress.
    ''' </summary>
    Private Sub TextBox8GS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8GS.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Chr(8) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same dot-to-comma rewrite as TextBox4GS_TextChanged.
    ''' </summary>
    Private Sub TextBox8GS_TextChanged(sender As Object, e As EventArgs) Handles TextBox8GS.TextChanged
        Try
            Dim pos As Integer = Me.TextBox8GS.SelectionStart
            If Me.TextBox8GS.Text.Contains(".") Then
                Me.TextBox8GS.Text = Me.TextBox8GS.Text.Replace(".", ",")
                Me.TextBox8GS.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
