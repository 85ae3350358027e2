Imports System.IO

Public Class RouteEditorPoleMarkTests
    ' A straight pole of a drawn 2023 line changed to the angle anchor pole in the pole editor
    ' keeps its span label ("выноска"), so the route editor still lists its 70 m span; only a pole
    ' without a wire becomes "только опора", which has no span.
    <Fact>
    Public Sub MarkChangeKeepsSpanOfPoleWithWire()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(RouteEditorPoleMarkTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "L7" : main.ПрефОоры.Text = "T-" : main.НомОпоры.Text = "5"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
        MainWindowTests.WithPicks({"55,20", "125,20", ""}, Sub() main.RISOVANIE2023(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        Dim doc = main.Activdoc
        Dim opora = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference").OrderBy(Function(e) CDbl(e.InsertionPoint(0))).ElementAt(1)
        doc.PickfirstSelectionSet.Clear()
        doc.PickfirstSelectionSet.AddItems(New Object() {opora})
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор_опоры
        editor.Show()
        ProfilesTests.Answering(Sub() editor.ComboBox1.SelectedIndex = editor.ComboBox1.Items.IndexOf("УА1"))
        main.InfoBLOCK2023(opora, 300)
        Assert.Equal({"УА1", "8. Стойка (выноска)"}, {main.masBLOCK2023(300, 2), main.masBLOCK2023(300, 26)})
        editor.Close()
        Dim route = TELREVAN.My.MyProject.Forms.Редактор
        route.Show()
        ProfilesTests.Answering(Sub() route.ToolStripButton1.PerformClick())
        Assert.Equal("70,0", CStr(route.DataGridView1(16, 1).Value))
        route.Hide()
        main.Hide()
    End Sub
End Class
