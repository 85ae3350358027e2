Partial Public Class ПРОЕКТ

    ' As with the controls of the second page (REDAC3), a change made by the user (MOZHNO = 0)
    ' marks its part of the project as edited: REDAC1 the line data, REDAC2 the tables.
    Private Sub Линия_Changed(sender As Object, e As EventArgs) Handles TextBox1.TextChanged, ПрефОоры.TextChanged, НомОпоры.TextChanged, ComboBox1.SelectedIndexChanged, ComboBox2.SelectedIndexChanged, ComboBox7.SelectedIndexChanged, ComboBox8.SelectedIndexChanged, ComboBox10.SelectedIndexChanged, ComboBox11.SelectedIndexChanged, ComboBox19.SelectedIndexChanged, ComboBox20.SelectedIndexChanged, ComboBox21.SelectedIndexChanged, ComboBox40.SelectedIndexChanged, ComboBox200.SelectedIndexChanged, CheckBox1.CheckedChanged, CheckBox2.CheckedChanged, CheckBox7.Click
        If MOZHNO = 0 Then REDAC1 = 1
    End Sub

    ' As in the main window: Button11's text colour is the colour of the poles drawn (unless
    ' CheckBox7 takes the layer's), Button10 beside ComboBox7 opens the span lengths.
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ColorDialog1.Color = Button11.ForeColor
        If ColorDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Button11.ForeColor = ColorDialog1.Color
        If MOZHNO = 0 Then REDAC1 = 1
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Длина_пролёта.kk = 1
        For i = 0 To 13
            Длина_пролёта.Controls.Find("TextBox" & (i + 1), True)(0).Text = Form1.DLINAPROLET(i)
        Next
        Длина_пролёта.kk = 0
        If Длина_пролёта.ShowDialog(Me) = DialogResult.OK And MOZHNO = 0 Then REDAC1 = 1
    End Sub

    Private Sub ComboBox100_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox100.SelectedIndexChanged
        If MOZHNO = 0 Then REDAC3 = 1
    End Sub

    Private Sub Число_TextChanged(sender As Object, e As EventArgs) Handles TextBox11.TextChanged, TextBox12.TextChanged
        Try
            Form1.CSIFRA(sender)
            If MOZHNO = 0 Then REDAC1 = 1
        Catch ex As Exception
        End Try
    End Sub

    ' Digits, comma, period and backspace only, as in TextBox102; the pole number takes digits.
    Private Sub Число_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress, TextBox12.KeyPress, НомОпоры.KeyPress
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = Chr(8) Then Exit Sub
        If sender Is НомОпоры Or (e.KeyChar <> "," And e.KeyChar <> ".") Then e.Handled = True
    End Sub

    Private Sub Таблица_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        If MOZHNO = 0 Then REDAC2 = 1
    End Sub

    ' Combo and check cells commit at once, so CellValueChanged comes with the choice.
    Private Sub Таблица_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView2.CurrentCellDirtyStateChanged, DataGridView22.CurrentCellDirtyStateChanged
        Dim grid As DataGridView = sender
        If grid.IsCurrentCellDirty Then grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ' As the main window's grids: a click on a combo cell drops its list at once, and a press on
    ' column 0 selects that cell alone and keeps its row and column (rr, colum; stroka22, stolbec22)
    ' for the grid's menu.
    Private Sub Таблица_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick, DataGridView22.CellClick
        Dim grid As DataGridView = sender
        Try
            If e.RowIndex < 0 OrElse Not TypeOf grid.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then Exit Sub
            grid.CurrentCell = grid(e.ColumnIndex, e.RowIndex)
            If Not grid.CurrentCell.IsInEditMode Then
                grid.BeginEdit(True)
                SendKeys.Send("{F4}")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Таблица_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseDown, DataGridView22.CellMouseDown
        Dim grid As DataGridView = sender
        Try
            If e.ColumnIndex <> 0 Then Exit Sub
            grid.ClearSelection()
            grid(e.ColumnIndex, e.RowIndex).Selected = True
            grid.CurrentCell = Nothing
            If grid Is DataGridView2 Then
                rr = e.RowIndex
                colum = e.ColumnIndex
            Else
                stroka22 = e.RowIndex
                stolbec22 = e.ColumnIndex
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
