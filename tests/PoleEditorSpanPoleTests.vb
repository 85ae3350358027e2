' "Добавить опору в пролёт" in the pole editor (Редактор_опоры) opened on a middle older pole
' (Блок_Опора_Нилед): the span part shows the next pole and both spans, and a pole goes midway in
' the span to the next pole.
Public Class PoleEditorSpanPoleTests
    <Fact>
    Public Sub PoleAddedMidwayInNextSpan()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = IO.Path.GetDirectoryName(GetType(PoleEditorSpanPoleTests).Assembly.Location)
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
        MainWindowTests.WithPicks({"100,0", "160,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim poles = Function() CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso b.EffectiveName = "Блок_Опора_Нилед").ToList()
        Dim pole = poles().First(Function(b) CDbl(b.InsertionPoint(0)) = 100)
        main.Activdoc.PickfirstSelectionSet.AddItems(New Object() {pole})
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            Assert.True(editor.Panel2.Visible And editor.Panel3.Visible)
            Assert.Equal({"N-3", "100,00", "60,00", "VL1"}, {editor.Label9.Text, editor.TextBoxLL.Text, editor.TextBoxLR.Text, editor.Label11.Text})
            ProfilesTests.Answering(Sub() editor.Button4.PerformClick())
        End Using
        Dim nov = poles().Single(Function(b) CDbl(b.InsertionPoint(0)) = 130 AndAlso CDbl(b.InsertionPoint(1)) = 0)
        Assert.Equal({30.0, 30.0, 0.0}, {CDbl(pole.GetDynamicBlockProperties()(0).Value), CDbl(nov.GetDynamicBlockProperties()(0).Value), CDbl(nov.GetDynamicBlockProperties()(1).Value)})
        main.Hide()
    End Sub
End Class
