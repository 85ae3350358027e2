' The project data's "Оформление" page: the picket step presets that ComboBox106's handler
' maps by index reach the step box (TextBox107) and mark the page as edited.
Public Class ExpressPanelProjectStepTests
    <Fact>
    Public Sub StepPresetFillsTheStep()
        TELREVAN.My.MyProject.Forms.Экспресс_панель.ToolStripButton24.PerformClick()
        Dim data = TELREVAN.My.MyProject.Forms.ПРОЕКТ
        data.ComboBox106.SelectedIndex = 2
        Assert.Equal("0,5", data.TextBox107.Text)
        Assert.Equal(1, data.REDAC3)
        data.Close()
    End Sub
End Class
