Public Class G1Form2OverflowTests
    ' J3, "Электрический расчет (старый)" in a 1280-wide window: the strip puts "Дополнительные
    ' функции" with "Автоматическое добавление нагрузки" and "Расставить результат расчета по трассе"
    ' in its overflow; its overflow button must stay clear of the items at the strip's far end
    ' ("СОХРАНИТЬ" covered it but for a sliver under Mono).
    <Fact>
    Public Sub OverflowButtonStaysClear()
        Dim papka = Path.GetDirectoryName(GetType(G1Form2OverflowTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Show()
        Do While f.BackgroundWorker1.IsBusy
            Application.DoEvents()
        Loop
        f.ToolStripMenuItem56.PerformClick()
        f.TabControl2.SelectedTab = f.TabPage1
        f.Width = 1280
        Application.DoEvents()
        Dim strelka = f.ToolStrip2.OverflowButton
        Dim vidna = strelka.Visible
        Dim nakryty = f.ToolStrip2.Items.Cast(Of ToolStripItem).Where(Function(i) i.Placement = ToolStripItemPlacement.Main AndAlso i.Bounds.IntersectsWith(strelka.Bounds)).Select(Function(i) i.Text).ToList()
        f.Hide()
        Assert.Equal(ToolStripItemPlacement.Overflow, f.ToolStripButton27.Placement)
        Assert.True(vidna)
        Assert.Empty(nakryty)
    End Sub
End Class
