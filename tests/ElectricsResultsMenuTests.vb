Imports System.Reflection

' "Результаты на трассу": a right click on the tick column opens its menu, whose "Выделить все
' линии" ticks every pole for the leaders; Mono's grid showed no column menu.
Public Class ElectricsResultsMenuTests
    <Fact>
    Public Sub TickColumnMenuTicksAllPoles()
        Using f As New TELREVAN.Электрика_Результаты()
            f.Show()
            f.DataGridView1.Rows.Add(False, "N-1")
            f.DataGridView1.Rows.Add(False, "N-2")
            Dim right As New DataGridViewCellMouseEventArgs(0, 1, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
            For Each m In {"OnCellMouseDown", "OnCellMouseUp", "OnCellMouseClick"}
                GetType(DataGridView).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.DataGridView1, {right})
            Next
            Assert.True(f.ContextMenuStrip1.Visible)
            f.ToolStripMenuItem1.PerformClick()
            Assert.Equal({True, True}, {CBool(f.DataGridView1(0, 0).Value), CBool(f.DataGridView1(0, 1).Value)})
        End Using
    End Sub
End Class
