' The project volume's help (Form20) and its side panel, whose buttons each choose their
' command's page.
Public Class HelpSidePanelTests

    ' The side panel's buttons stand one beside another, so that each can be clicked.
    <Fact>
    Public Sub SidePanelButtonsDoNotCoverOneAnother()
        TELREVAN.My.MyProject.Forms.Form10.ToolStripButton6.PerformClick()
        Dim help = TELREVAN.My.MyProject.Forms.Form20
        help.TabControl1.SelectedTab = help.TabPage9
        Application.DoEvents()
        Dim buttons = help.ToolStrip2.Items.OfType(Of ToolStripButton)().Select(Function(b) b.Bounds).ToList()
        Assert.All(buttons, Sub(b) Assert.Single(buttons.Where(Function(o) o.IntersectsWith(b))))
    End Sub
End Class
