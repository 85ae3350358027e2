' "Переместить строку ВНИЗ" / "ВВЕРХ" skip a row whose tick (column 1) is off and trade places
' with the next active row, also when that row is the last or the first.
Public Class RouteEditorMoveOverInactiveRowTests
    Private Shared Function Переместить(кнопка As Func(Of TELREVAN.Редактор, ToolStripButton), строка As Integer) As String
        Using f As New TELREVAN.Редактор()
            f.Show()
            For n = 1 To 3
                Dim r = f.DataGridView1.Rows.Add()
                f.DataGridView1.Item(1, r).Value = n <> 2
                f.DataGridView1.Item(3, r).Value = CStr(n)
            Next
            f.koff = 0
            f.DataGridView1.CurrentCell = f.DataGridView1(3, строка)
            кнопка(f).PerformClick()
            Return String.Join(" ", f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)))
        End Using
    End Function

    <Fact>
    Public Sub MovesPastInactiveRowToTheEnds()
        Assert.Equal("2 3 1", Переместить(Function(f) f.ToolStripButton9, 0))
        Assert.Equal("3 1 2", Переместить(Function(f) f.ToolStripButton10, 2))
    End Sub
End Class
