' The route editor's "Фильтр столбцов": clearing "Столбец-Марка провода" hides the wire
' column, ticking "Столбец-Длина, м" shows the span length.
Public Class RouteEditorColumnFilterTests
    <Fact>
    Public Sub ColumnItemsShowAndHideTheirColumns()
        Using f As New TELREVAN.Редактор()
            f.ToolStripMenuItem25.Checked = False
            f.ToolStripMenuItem32.Checked = True
            Assert.Equal({False, True}, {f.DataGridView1.Columns(9).Visible, f.DataGridView1.Columns(16).Visible})
        End Using
    End Sub
End Class
