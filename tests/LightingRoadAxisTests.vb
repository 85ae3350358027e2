' The lighting layout with the symbol setting (CheckBox12) on and its placement "По оси дороги"
' (Form1.ComboBox21 index 3) asks for the road axis and reads its segments.
Public Class LightingRoadAxisTests
    <Fact>
    Public Sub RoadAxisIsReadForSymbolAlongRoad()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(LightingRoadAxisTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "L8" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "1"
        main.BLOCK2023 = 0 : main.МаркаОпоры.Text = "П1"
        main.CheckBox12.Checked = True
        main.ComboBox21.SelectedIndex = 3
        Dim street = main.Activdoc.ModelSpace.AddLightWeightPolyline(New Double() {0, 0, 60, 0})
        Dim road = main.Activdoc.ModelSpace.AddLightWeightPolyline(New Double() {0, 8, 45, 8})
        ProfilesTests.Picks(street.Handle & " 1,0")
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        osv.Show()
        ProfilesTests.Answering(Sub() osv.ToolStripButton1.PerformClick())
        ProfilesTests.Picks(road.Handle & " 1,8")
        ProfilesTests.Answering(Sub() osv.ToolStripButton3.PerformClick())
        Assert.Equal(45.0, CDbl(main.MASSIVOSV(0, 1)), 3)
        osv.Hide()
    End Sub
End Class
