Public Class OldElectricToolbarOverflowTests
    ' "Электрический расчет (старый)" as it opens on a 1600-wide screen (1592) and in a 1280-wide
    ' window: "Автоматическое добавление нагрузки" and "Расставить результат расчета по трассе" must
    ' be seen on the strip or under its overflow button, which must stay clear of the items at the
    ' strip's far end ("СОХРАНИТЬ" covered it but for a sliver under Mono); their icons are blank
    ' placeholders, so an icon alone shows nothing.
    <Fact>
    Public Sub OverflowButtonStaysClear()
        Dim papka = Path.GetDirectoryName(GetType(OldElectricToolbarOverflowTests).Assembly.Location)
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
        Dim nevidny As New List(Of String)
        For Each shirina In {1592, 1280}
            f.Width = shirina
            Application.DoEvents()
            Dim strelka = f.ToolStrip2.OverflowButton
            Dim nakryty = f.ToolStrip2.Items.Cast(Of ToolStripItem).Where(Function(i) i.Placement = ToolStripItemPlacement.Main AndAlso i.Bounds.IntersectsWith(strelka.Bounds)).ToList()
            For Each knopka In {f.ToolStripButton27, f.ToolStripButton9}
                Dim vidna = knopka.DisplayStyle <> ToolStripItemDisplayStyle.Image AndAlso If(knopka.Placement = ToolStripItemPlacement.Overflow, strelka.Visible AndAlso nakryty.Count = 0, knopka.Placement = ToolStripItemPlacement.Main AndAlso f.ToolStrip2.DisplayRectangle.Contains(knopka.Bounds))
                If Not vidna Then nevidny.Add(shirina & ": " & knopka.Text)
            Next
        Next
        f.Hide()
        Assert.Empty(nevidny)
    End Sub
End Class
