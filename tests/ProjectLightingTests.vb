' The project data window (ПРОЕКТ): "Освещение" (CheckBox13) ticked alone and saved reaches the
' main window's "Освещение", by which a lighting line is drawn.
Public Class ProjectLightingTests
    <Fact>
    Public Sub LightingTickedAloneIsSaved()
        Dim main = TELREVAN.My.MyProject.Forms.Form1
        main.CheckBox13.Checked = False
        TELREVAN.My.MyProject.Forms.Экспресс_панель.ToolStripButton24.PerformClick()
        Dim data = TELREVAN.My.MyProject.Forms.ПРОЕКТ
        data.CheckBox13.Checked = True
        data.ToolStripButton2.PerformClick()
        Assert.True(main.CheckBox13.Checked)
        data.Close()
    End Sub
End Class
