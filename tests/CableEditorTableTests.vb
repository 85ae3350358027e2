Imports System.Reflection

' The cable route editor's table: a right click on the tick column opens that column's menu
' (its own, as the first commit gives it), whose "1. Выбрать ВСЕ" ticks every row shown.
Public Class CableEditorTableTests
    <Fact>
    Public Sub TickColumnMenuTicksAllRows()
        Dim ed = TELREVAN.My.MyProject.Forms.Кабель_редактор
        Try
            ed.Show()
            Dim g As DataGridView = ed.DataGridView1
            g.RowCount = 2
            g(6, 0).Value = "Кабельная линия" : g(6, 1).Value = "Муфта"
            Dim right As New DataGridViewCellMouseEventArgs(1, 1, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
            For Each m In {"OnCellMouseDown", "OnCellMouseUp"}
                GetType(DataGridView).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {right})
            Next
            Assert.True(ed.ContextMenuStrip7.Visible)
            ed.ToolStripMenuItem7.PerformClick()
            Assert.Equal({True, True}, {CBool(g(1, 0).Value), CBool(g(1, 1).Value)})
        Finally
            ed.Dispose()
        End Try
    End Sub

    ' "Переместить строку ВНИЗ" on the last row has nowhere to move it; a value typed into the table
    ' afterwards still marks its row changed (column 3 yellow), so "2. Только изменения" saves it.
    <Fact>
    Public Sub MoveDownOnLastRowStillMarksEdits()
        Dim ed = TELREVAN.My.MyProject.Forms.Кабель_редактор
        Try
            ed.Show()
            Dim g As DataGridView = ed.DataGridView1
            ed.koff = 1
            g.RowCount = 2
            For r = 0 To 1
                g(1, r).Value = True : g(6, r).Value = "Кабельная линия"
            Next
            ed.koff = 0
            g.CurrentCell = g(2, 1)
            ed.ToolStripButton9.PerformClick()
            g(2, 1).Value = "Т"
            Assert.Equal(System.Drawing.Color.Yellow, g(3, 1).Style.BackColor)
        Finally
            ed.Dispose()
        End Try
    End Sub

    ' "Фильтр столбцов": clearing "Столбец-Выноска" hides the table's Выноска column; ticking it again shows it.
    <Fact>
    Public Sub ColumnFilterItemHidesItsColumn()
        Dim ed = TELREVAN.My.MyProject.Forms.Кабель_редактор
        Try
            ed.Show()
            Dim column = ed.DataGridView1.Columns(14)
            Assert.Equal("Выноска", column.HeaderText)
            ed.ToolStripMenuItem30.PerformClick()
            Assert.False(column.Visible)
            ed.ToolStripMenuItem30.PerformClick()
            Assert.True(column.Visible)
        Finally
            ed.Dispose()
        End Try
    End Sub
End Class
