' Form2's wire list: under Mono a right click on the wire opens the column's menu ("Добавить цепь",
' "Удалить цепь"), on the cell and on the list being edited, and "Удалить цепь" removes that wire.
Public Class CircuitMenuTests
    <Fact>
    Public Sub RightClickMenuRemovesTheSecondCircuit()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.TabControl1.SelectedIndex = 0
            Dim g = f.DataGridView3
            g.Rows.Add() : g.Rows.Add()
            Dim mysh = Sub(imya As String, ctl As Object, e As EventArgs) ctl.GetType().GetMethod(imya, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(ctl, {e})
            Dim pravaya As New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)
            mysh("OnCellMouseDown", g, New DataGridViewCellMouseEventArgs(0, 1, 5, 5, pravaya))
            mysh("OnCellMouseClick", g, New DataGridViewCellMouseEventArgs(0, 1, 5, 5, pravaya))
            Assert.True(f.ContextMenuStrip5.Visible)
            f.ContextMenuStrip5.Close()
            g.CurrentCell = g(0, 1)
            g.BeginEdit(True)
            mysh("OnMouseDown", g.EditingControl, pravaya)
            Assert.False(CType(g.EditingControl, ComboBox).DroppedDown)
            Assert.True(f.ContextMenuStrip5.Visible)
            f.ToolStripMenuItem14.PerformClick()
            Assert.Equal(1, g.RowCount)
        End Using
    End Sub
End Class
