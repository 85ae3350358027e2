' The protection zone of a line drawn from the start (older poles): the wire is laid across
' each pole's cross-arm, at a turn across the bisector of its spans, not along the line.
Public Class ProtectedZoneWireTests
    <Fact>
    Public Sub WireRunsAcrossTurnAndEndPoles()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ProtectedZoneWireTests).Assembly.Location)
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
        main.TextBox1.Text = "PZ1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", "200,0", "300,60", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        Dim zone = TELREVAN.My.MyProject.Forms.Охранная_зона
        panel.Namelinii = "PZ1"
        Using closer As New Timer With {.Interval = 200}, user As New Ответчик(DialogResult.Yes)
            AddHandler closer.Tick, Sub()
                                        If zone.Visible Then
                                            closer.Stop()
                                            zone.CheckBox1.Checked = True
                                            zone.ToolStripButton28.PerformClick()
                                            zone.Close()
                                        End If
                                    End Sub
            closer.Start()
            panel.GetType().GetMethod("ToolStripMenuItem13_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(panel, {panel, EventArgs.Empty})
        End Using
        Dim wire As Double() = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) e.Layer = "ВЛ_Провода").Coordinates
        Dim near = Function(x As Double, y As Double) Enumerable.Range(0, wire.Length \ 3).Select(Function(i) New Double() {wire(3 * i), wire(3 * i + 1)}).OrderBy(Function(p) (p(0) - x) ^ 2 + (p(1) - y) ^ 2).First()
        ' 0,3 m across the bisector (0,2702 rad) at N-3 and across the last span (0,5404 rad) at N-4.
        Assert.Equal({199.92, 0.29}, near(200, 0).Select(Function(v) Math.Round(v, 2)).ToArray())
        Assert.Equal({299.85, 60.26}, near(300, 60).Select(Function(v) Math.Round(v, 2)).ToArray())
    End Sub
End Class
