Partial Public Class Кабель_проект2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Добавить (ToolStripButton1) and Переименовать (ToolStripButton2) on the page shown: its list
    ''' (lines, variants, chains) gets the name that Кабель_проект_наименование accepts, with VID 5/6,
    ''' 3/4 or 1/2 (odd renames the current row's name NAIMEN, even adds a row).
    ''' </summary>
    Private Sub Наименование_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click, ToolStripButton2.Click
        If TabControl1.SelectedIndex > 2 Then Exit Sub
        Dim grid As DataGridView = {DataGridView1, DataGridView2, DataGridView3}(TabControl1.SelectedIndex)
        VID = 6 - 2 * TabControl1.SelectedIndex
        If sender Is ToolStripButton2 Then
            If grid.CurrentCell Is Nothing Then Exit Sub
            VID -= 1
            NAIMEN = grid(1, grid.CurrentCell.RowIndex).Value
        End If
        MOZHNO = 0
        Using dialog As New Кабель_проект_наименование()
            dialog.ShowDialog(Me)
        End Using
        If MOZHNO <> 1 Then Exit Sub
        If VID Mod 2 = 0 Then
            grid.Rows.Add(grid.RowCount + 1, NAIMEN)
            grid.CurrentCell = grid(1, grid.RowCount - 1)
        Else
            grid(1, grid.CurrentCell.RowIndex).Value = NAIMEN
        End If
    End Sub
End Class
