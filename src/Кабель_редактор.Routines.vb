' Routines of the route editor that its pieces call and that no piece held: written from their
' callers.
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs Form5 (the cancel window) on the calling thread; the caller waits for F2 and ends the
    ''' run with trd.Abort. The window is closed with its thread, as Windows does and Mono doesn't.
    ''' </summary>
    Sub Task_A()
        Try
            F2 = Form5
            System.Windows.Forms.Application.Run(F2)
        Catch
        Finally
            F2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A right click opens the menu that CellMouseDown gave the cell, or else its column's (the
    ''' tick column's row marking, the installed length's clearing), as the Windows grid does;
    ''' Mono's grid opens neither.
    ''' </summary>
    Private Sub DataGridView1_CellMouseUp(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseUp
        If e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then DataGridView1(e.ColumnIndex, e.RowIndex).GetInheritedContextMenuStrip(e.RowIndex)?.Show(Cursor.Position)
    End Sub

    ''' <summary>
    ''' "4. Фильтрация номеров": a number filter shows its range boxes ("От точки №", "До точки №"),
    ''' which the filters read, and the table is filtered again.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        GroupBox2.Visible = ComboBox3.SelectedIndex > 0
        ComboBox1_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' "Фильтр столбцов": a "Столбец-…" item ticked or cleared shows or hides its column, the items
    ''' standing in the table's order from "Префикс" (column 2) to "Колодец" (15).
    ''' </summary>
    Private Sub ToolStripMenuItem18_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripMenuItem18.CheckedChanged, ToolStripMenuItem19.CheckedChanged, ToolStripMenuItem20.CheckedChanged, ToolStripMenuItem21.CheckedChanged, ToolStripMenuItem22.CheckedChanged, ToolStripMenuItem23.CheckedChanged, ToolStripMenuItem24.CheckedChanged, ToolStripMenuItem25.CheckedChanged, ToolStripMenuItem26.CheckedChanged, ToolStripMenuItem27.CheckedChanged, ToolStripMenuItem28.CheckedChanged, ToolStripMenuItem29.CheckedChanged, ToolStripMenuItem30.CheckedChanged, ToolStripMenuItem31.CheckedChanged
        DataGridView1.Columns(ToolStripSplitButton1.DropDownItems.IndexOf(sender) + 2).Visible = CType(sender, ToolStripMenuItem).Checked
    End Sub

    ''' <summary>True when point P lies inside triangle ABC or on its edge (plan X and Y only).</summary>
    Public Shared Function IsPointInABC(A As Double(), B As Double(), C As Double(), P As Double()) As Boolean
        Dim d1 As Double = (P(0) - B(0)) * (A(1) - B(1)) - (A(0) - B(0)) * (P(1) - B(1))
        Dim d2 As Double = (P(0) - C(0)) * (B(1) - C(1)) - (B(0) - C(0)) * (P(1) - C(1))
        Dim d3 As Double = (P(0) - A(0)) * (C(1) - A(1)) - (C(0) - A(0)) * (P(1) - A(1))
        Dim negative As Boolean = d1 < 0 Or d2 < 0 Or d3 < 0
        Dim positive As Boolean = d1 > 0 Or d2 > 0 Or d3 > 0
        Return Not (negative And positive)
    End Function

    ''' <summary>
    ''' The mark at point P on the plane through the marks ZA, ZB, ZC of points A, B, C, written
    ''' to otm with two decimals. A triangle with no area leaves otm as it was.
    ''' </summary>
    Public Shared Sub Raschet(A As Double(), B As Double(), C As Double(), P As Double(), ZA As String, ZB As String, ZC As String, ByRef otm As String)
        Dim za1 As Double = CDbl(ZA), zb1 As Double = CDbl(ZB), zc1 As Double = CDbl(ZC)
        Dim det As Double = (B(0) - A(0)) * (C(1) - A(1)) - (C(0) - A(0)) * (B(1) - A(1))
        If det = 0 Then Exit Sub
        Dim u As Double = ((P(0) - A(0)) * (C(1) - A(1)) - (C(0) - A(0)) * (P(1) - A(1))) / det
        Dim v As Double = ((B(0) - A(0)) * (P(1) - A(1)) - (P(0) - A(0)) * (B(1) - A(1))) / det
        otm = Format(za1 + u * (zb1 - za1) + v * (zc1 - za1), "0.00")
    End Sub
End Class
