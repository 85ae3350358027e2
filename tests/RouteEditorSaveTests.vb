Public Class RouteEditorSaveTests
    ' Saving: once ЗАГРУЗИТЬ has listed a drawn line, СОХРАНИТЬ is shown, and its "1. ВСЕ"
    ' writes a number changed in the grid into the pole in the drawing, the pole staying on its line's layer.
    <Fact>
    Public Sub SavingAllWritesChangedNumberToPole()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(RouteEditorSaveTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "LK2" : main.ПрефОоры.Text = "R-" : main.НомОпоры.Text = "3"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks({"60,0", "120,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim f = TELREVAN.My.MyProject.Forms.Редактор
        f.Show()
        ProfilesTests.Answering(Sub() f.ToolStripButton1.PerformClick())
        Assert.True(f.ToolStripSplitButton3.Visible)
        f.DataGridView1(3, 1).Value = "25"
        ProfilesTests.Answering(Sub() f.ToolStripMenuItem41.PerformClick())
        Dim pole As Object = main.Activdoc.HandleToObject(f.DataGridView1(0, 1).Value)
        Assert.StartsWith("{\LR-25}\P", CStr(pole.GetAttributes()(1).TextString))
        Assert.Equal("LK2", pole.Layer)
        f.Hide()
        main.Hide()
    End Sub
End Class
