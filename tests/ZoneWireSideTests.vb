' The protection zone of a line drawn from the start: the wire stays on one side of the poles,
' as the zone's side test reads the cross-arm in [0, 2π), and on the side the zone is built around.
Public Class ZoneWireSideTests
    ' Draws line name from (0,0) through picks and returns its wire as the zone window draws it.
    Private Shared Function Provod(name As String, picks As String()) As Double()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ZoneWireSideTests).Assembly.Location)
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
        main.TextBox1.Text = name : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks(picks, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        Dim zone = TELREVAN.My.MyProject.Forms.Охранная_зона
        panel.Namelinii = name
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
        Return CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(e) e.Layer = "ВЛ_Провода").Coordinates
    End Function

    ' Towards the west with a turn at N-2.
    <Fact>
    Public Sub WireKeepsItsSideAtEveryPole()
        Dim wire = Provod("WZ1", {"-100,0", "-200,-20", "-300,10", ""})
        ' 0,3 m to the left of the route (south when heading west) at N-1 and at N-2 alike.
        Assert.Equal({0.0, -0.3}, {Math.Round(wire(0), 2), Math.Round(wire(1), 2)})
        Assert.Equal({-99.97, -0.3}, {Math.Round(wire(3), 2), Math.Round(wire(4), 2)})
    End Sub

    ' South-south-west, turning left at N-2 to just east of south, so that pole's cross-arm (355°)
    ' lies beyond the span's direction (280°) in the last quarter.
    <Fact>
    Public Sub WireKeepsItsSideAtLeftTurnHeadingSouth()
        Dim wire = Provod("WZ2", {"-34,-94", "-17,-192", "0,-290", ""})
        ' 0,3 m to the left (east) of N-1 and, across the cross-arm, of N-2 alike.
        Assert.Equal({0.28, -0.1}, {Math.Round(wire(0), 2), Math.Round(wire(1), 2)})
        Assert.Equal({-33.7, -94.03}, {Math.Round(wire(3), 2), Math.Round(wire(4), 2)})
    End Sub
End Class
