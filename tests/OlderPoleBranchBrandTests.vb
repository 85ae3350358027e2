' A branch added in the pole editor (Редактор_опоры, ДОБАВИТЬ) to an older pole (Блок_Опора_Нилед)
' takes the pole's brand, so its catalogue row gives the branch its brand, specification, wire and cos φ.
Public Class OlderPoleBranchBrandTests
    <Fact>
    Public Sub BranchCarriesPoleBrandAndSpecification()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = IO.Path.GetDirectoryName(GetType(OlderPoleBranchBrandTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = IO.Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(IO.Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", "200,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim pole = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso CDbl(b.InsertionPoint(0)) = 100)
        main.Activdoc.PickfirstSelectionSet.AddItems(New Object() {pole})
        Dim a As Object
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            editor.ToolStripComboBox4.SelectedIndex = 2
            MainWindowTests.WithPicks({"100,15"}, Sub() ProfilesTests.Answering(Sub() editor.ToolStripButton1.PerformClick()))
            a = main.Activdoc.HandleToObject(CStr(editor.DataGridView5(2, 0).Value)).GetAttributes
        End Using
        Assert.Equal({"{\LОтв. №2-1}\PП1", "5 (1ф.№2);1"}, {CStr(a(1).TextString), CStr(a(10).TextString)})
        Assert.StartsWith("1ф*5 (1ф.№2);1*0,9*Зажим ответвительный*2*шт.", CStr(a(8).TextString))
        Assert.NotEqual("", CStr(a(11).TextString) & CStr(a(12).TextString))
        main.Hide()
    End Sub
End Class
