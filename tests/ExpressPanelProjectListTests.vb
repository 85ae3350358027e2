' The project data window's left-hand list (ПРОЕКТ.DataGridView1) heads its image columns with
' nothing, as its other grids do, not with their designer names.
Public Class ExpressPanelProjectListTests
    <Fact>
    Public Sub ListShowsNoDesignerNames()
        TELREVAN.My.MyProject.Forms.Экспресс_панель.ToolStripButton24.PerformClick()
        Dim data = TELREVAN.My.MyProject.Forms.ПРОЕКТ
        Assert.Equal({"", "Проект", ""}, data.DataGridView1.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray())
        data.Close()
    End Sub
End Class
