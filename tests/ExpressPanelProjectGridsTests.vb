' The project data window (ПРОЕКТ) holds the main window's wire grid and its added lines'
' grid; it names them as the main window does.
Public Class ExpressPanelProjectGridsTests
    <Fact>
    Public Sub WireGridIsNamedAsInTheMainWindow()
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        TELREVAN.My.MyProject.Forms.Экспресс_панель.ToolStripButton24.PerformClick()
        Dim data = TELREVAN.My.MyProject.Forms.ПРОЕКТ
        Assert.Equal(main.TabPage6.Text, data.TabPage6.Text)
        Assert.Equal(main.DataGridView2.Columns(0).HeaderText, data.DataGridView2.Columns(0).HeaderText)
        Assert.Equal(main.DataGridView2.Columns(1).Visible, data.DataGridView2.Columns(1).Visible)
        Assert.Equal("Добавить", data.TabPage7.Text)
        Assert.Equal(main.DataGridView22.Columns(0).HeaderText, data.DataGridView22.Columns(0).HeaderText)
        data.Close()
    End Sub
End Class
