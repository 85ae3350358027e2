' A line of 2023 poles built over a foreign route ("Построить ВЛ") ends as the main window's
' line ends: the end pole has no span of its own, and the route's table keeps its points, so the
' line can be built again over the same poles.
Public Class ForeignRoute2023Tests

    <Fact>
    Public Sub EndPoleKeepsNoSpanAndRouteKeepsItsPoints()
        Dim papka = Path.GetDirectoryName(GetType(ForeignRoute2023Tests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "F7" : main.ПрефОоры.Text = "F-" : main.НомОпоры.Text = "1"
        main.BLOCK2023 = 1
        Dim f = TELREVAN.My.MyProject.Forms.Чужая_трасса
        f.Activdoc = main.Activdoc
        f.Show()
        f.DataGridView1.Visible = True
        For Each t In {({"1", 0.0, 0.0}), ({"2", 60.0, 0.0}), ({"3", 70.0, 10.0})}
            f.DataGridView1.Rows.Add(t(0), "П1", "Опора_чужая", New Double() {t(1), t(2), 0})
        Next
        ProfilesTests.Answering(Sub() f.ToolStripButton10.PerformClick())
        f.Hide()
        Assert.Equal({"0 0", "60 0", "70 10"}, Enumerable.Range(0, 3).Select(Function(i) String.Join(" ", CType(f.DataGridView1.Item(3, i).Value, Double()).Take(2))).ToArray())
        Dim konec = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object).Single(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Layer = "F7" AndAlso CDbl(e.InsertionPoint(0)) = 70)
        Assert.Equal({0.0, 0.0}, {CDbl(konec.GetDynamicBlockProperties()(61).value), CDbl(konec.GetDynamicBlockProperties()(62).value)})
    End Sub

    ' A project whose line pole has no turn limit given: the turn at the middle pole can't be
    ' graded, so the command stops with the error and draws no pole of a wrong kind.
    <Fact>
    Public Sub UngradableTurnDrawsNothing()
        Dim papka = Path.GetDirectoryName(GetType(ForeignRoute2023Tests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "F8" : main.ПрефОоры.Text = "F-" : main.НомОпоры.Text = "1"
        main.BLOCK2023 = 1
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        Dim predel = main.MassivOpor(0, 5)
        main.MassivOpor(0, 5) = ""
        Dim f = TELREVAN.My.MyProject.Forms.Чужая_трасса
        f.Activdoc = main.Activdoc
        f.Show()
        f.DataGridView1.Visible = True
        f.DataGridView1.Rows.Clear()
        For Each t In {({"1", 0.0, 0.0}), ({"2", 60.0, 0.0}), ({"3", 70.0, 10.0})}
            f.DataGridView1.Rows.Add(t(0), "Х1", "Опора_чужая", New Double() {t(1), t(2), 0})
        Next
        ProfilesTests.Answering(Sub() f.ToolStripButton10.PerformClick())
        main.MassivOpor(0, 5) = predel
        f.Hide()
        Assert.Empty(CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Layer = "F8"))
    End Sub
End Class
