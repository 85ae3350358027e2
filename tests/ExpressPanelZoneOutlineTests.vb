' The protection zone of a line drawn from the start, its ends cut at the end poles (the
' default): the outline holds whole vertices, both edges of the zone and nothing after them.
Public Class ExpressPanelZoneOutlineTests
    <Fact>
    Public Sub CutZoneOutlineHoldsWholeVertices()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelZoneOutlineTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        Dim app As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application")
        main.Activdoc = app.Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        app.ActiveDocument = main.Activdoc
        main.TextBox1.Text = "OZ1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", "200,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        Dim zone = TELREVAN.My.MyProject.Forms.Охранная_зона
        panel.Namelinii = "OZ1"
        Using closer As New Timer With {.Interval = 200}, user As New Ответчик(DialogResult.Yes)
            AddHandler closer.Tick, Sub()
                                        If zone.Visible Then
                                            closer.Stop()
                                            Assert.True(zone.CheckBox3.Checked)
                                            zone.ToolStripButton28.PerformClick()
                                            zone.Close()
                                        End If
                                    End Sub
            closer.Start()
            panel.GetType().GetMethod("ToolStripMenuItem13_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(panel, {panel, EventArgs.Empty})
        End Using
        Dim outline As Double() = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) e.Layer = "ВЛ_Охранная зона").Coordinates
        ' Three poles: three vertices along each edge, 2 m (0,4 kV) either side of the wire.
        Assert.Equal(18, outline.Length)
        Assert.Equal({0.0, 2.3, 0.0}, outline.Take(3).Select(Function(v) Math.Round(v, 2)).ToArray())
        Assert.Equal({0.0, -1.7, 0.0}, outline.Skip(15).Select(Function(v) Math.Round(v, 2)).ToArray())
    End Sub

    ' A zone with no width and uncut ends can't be built: the user is told, and the window stays
    ' open with the entered data instead of reporting success.
    <Fact>
    Public Sub ZoneWithoutWidthKeepsWindowOpen()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelZoneOutlineTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        Dim app As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application")
        main.Activdoc = app.Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        app.ActiveDocument = main.Activdoc
        main.TextBox1.Text = "OZ2" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", "200,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        Dim zone = TELREVAN.My.MyProject.Forms.Охранная_зона
        panel.Namelinii = "OZ2"
        Dim open As Boolean = False
        Using closer As New Timer With {.Interval = 200}, user As New Ответчик(DialogResult.Yes)
            AddHandler closer.Tick, Sub()
                                        If zone.Visible Then
                                            closer.Stop()
                                            zone.TextBox1.Text = ""
                                            zone.CheckBox3.Checked = False
                                            zone.ToolStripButton28.PerformClick()
                                            open = zone.Visible
                                            zone.TextBox1.Text = "10" : zone.CheckBox3.Checked = True
                                            zone.Close()
                                        End If
                                    End Sub
            closer.Start()
            panel.GetType().GetMethod("ToolStripMenuItem13_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(panel, {panel, EventArgs.Empty})
        End Using
        Assert.True(open)
    End Sub
End Class
