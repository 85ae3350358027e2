' What the panel's "Линия" menu and the project data window name is what their code reads.
Public Class ExpressPanelCaptionsTests
    ' The poles filter (ToolStripComboBox6) is read by index: 1 drops subscriber branches, 2 keeps
    ' only them; its choices say so, under their own label.
    <Fact>
    Public Sub PoleFilterChoicesNameWhatTheChecksRead()
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        Assert.Equal("Опоры:", panel.ToolStripMenuItem37.Text)
        panel.ToolStripComboBox6.Text = "Только абонентские ответвления"
        Assert.Equal(2, panel.ToolStripComboBox6.SelectedIndex)
        panel.ToolStripComboBox6.Text = "Без абонентских ответвлений"
        Assert.Equal(1, panel.ToolStripComboBox6.SelectedIndex)
    End Sub

    ' ПРОЕКТ shows the main window's line name (TextBox1) and names it as the main window does.
    <Fact>
    Public Sub ProjectDataNamesTheLineNameField()
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        main.TextBox1.Text = "ВЛ-7"
        TELREVAN.My.MyProject.Forms.Экспресс_панель.ToolStripButton24.PerformClick()
        Dim data = TELREVAN.My.MyProject.Forms.ПРОЕКТ
        Assert.Equal("ВЛ-7", data.TextBox1.Text)
        Assert.Equal(main.Label1.Text, data.Label1.Text)
        data.Close()
    End Sub
End Class
