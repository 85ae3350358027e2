' "Поделить участок" with spans by pole type (no single step): a span between two fixed points
' whose own spans are both shorter than an equal split keeps each end pole's span.
Public Class LightingSplitTests
    <Fact>
    Public Sub SpanBetweenFixedPolesKeepsEachEndSpan()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(LightingSplitTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.МаркаОпоры.Text = "П1"
        ' Normal span 40; next to an anchor-angle pole (УА1) 10, next to an end pole (А1) 30.
        main.DLINAPROLET(0) = 40 : main.DLINAPROLET(6) = 10 : main.DLINAPROLET(5) = 30 : main.DLINAPROLET(9) = 40 : main.DLINAPROLET(13) = 0
        Dim line = main.Activdoc.ModelSpace.AddLightWeightPolyline(New Double() {0, 0, 300, 0})
        ProfilesTests.Picks(line.Handle & " 1,0")
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        osv.ToolStripTextBox1.Text = "100"
        osv.Show()
        ProfilesTests.Answering(Sub() osv.ToolStripButton1.PerformClick())
        ' Points 2 (x 100) and 3 (x 200) fixed, as the point editor does, with the marks typed.
        osv.DataGridView1.Item(0, 1).Tag = 1 : osv.DataGridView1.Item(2, 1).Value = "УА1"
        osv.DataGridView1.Item(0, 2).Tag = 1 : osv.DataGridView1.Item(2, 2).Value = "А1"
        Dim razb = TELREVAN.My.MyProject.Forms.Освещение_разбить
        razb.Show()
        For i = 0 To osv.DataGridView1.RowCount - 1
            razb.ComboBox1.Items.Add(osv.DataGridView1.Item(1, i).Value)
            razb.ComboBox2.Items.Add(osv.DataGridView1.Item(1, i).Value)
        Next
        razb.ComboBox1.SelectedIndex = 0
        razb.ComboBox2.SelectedIndex = razb.ComboBox2.Items.Count - 1
        ProfilesTests.Answering(Sub() razb.Button1.PerformClick())
        Dim x = Enumerable.Range(0, osv.DataGridView1.RowCount).Select(Function(i) Math.Round(CDbl(main.Activdoc.HandleToObject(osv.DataGridView1.Item(1, i).Tag).InsertionPoint(0)), 2)).ToArray()
        ' 10 m from the УА1 pole at 100 and 30 m to the А1 pole at 200, as on their other sides.
        Assert.Equal({0.0, 30.0, 60.0, 90.0, 100.0, 110.0, 140.0, 170.0, 200.0, 230.0, 265.0, 300.0}, x)
        osv.ToolStripTextBox1.Text = "30"
        osv.Hide()
    End Sub
End Class
