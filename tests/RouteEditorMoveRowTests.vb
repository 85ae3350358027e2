' "Переместить строку ВНИЗ" on the last row has nowhere to move it; the table's filters
' ("5. Номер опоры:" here) still work afterwards.
Public Class RouteEditorMoveRowTests
    <Fact>
    Public Sub MoveDownOnLastRowKeepsFilters()
        Using f As New TELREVAN.Редактор()
            f.Show()
            For n = 1 To 3
                Dim r = f.DataGridView1.Rows.Add()
                f.DataGridView1.Item(1, r).Value = True
                f.DataGridView1.Item(3, r).Value = CStr(n)
                f.DataGridView1.Item(9, r).Value = "СИП-2 3х35+1х54,6"
            Next
            f.koff = 0
            f.DataGridView1.CurrentCell = f.DataGridView1(3, 2)
            f.ToolStripButton9.PerformClick()
            f.CheckBox1.Checked = True
            f.TextBox1.Text = "2"
            Assert.Equal("2 3", String.Join(" ", f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible).Select(Function(r) CStr(r.Cells(3).Value))))
        End Using
    End Sub
End Class
