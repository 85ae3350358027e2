Imports System.IO

Public Class RouteEditorRefreshInstalledSpanTests
    ' "Обновление таблицы": a pole's installed span (XData "KVL_proekt" item 4, as the line
    ' properties write it and ЗАГРУЗИТЬ reads it) stays in "Длина, м" when the table is refreshed.
    <Fact>
    Public Sub RefreshKeepsInstalledSpan()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(RouteEditorRefreshInstalledSpanTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "LH7" : main.ПрефОоры.Text = "H-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks({"60,0", "120,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim f = TELREVAN.My.MyProject.Forms.Редактор
        f.Show()
        ProfilesTests.Answering(Sub() f.ToolStripButton1.PerformClick())
        Dim opora = main.Activdoc.HandleToObject(f.DataGridView1(0, 1).Value)
        opora.SetXData(New Short() {1001, 1000, 1000, 1000, 1000, 1000}, New Object() {"KVL_proekt", "0", "0", "0", "65", "0"})
        ProfilesTests.Answering(Sub() f.ToolStripButton1.PerformClick())
        Assert.Equal("65", f.DataGridView1(16, 1).Value)
        ProfilesTests.Answering(Sub() f.ToolStripButton13.PerformClick())
        Assert.Equal("65", f.DataGridView1(16, 1).Value)
        f.Hide()
        main.Hide()
    End Sub
End Class
