' The pole editor's "Добавить опору в пролёт" with the span table ("Пролёты") loaded: the new
' pole goes into the table after the editor's pole, with the two halves of the span.
Public Class SpanTableNewPoleTests
    <Fact>
    Public Sub NewPoleJoinsSpanTable()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = IO.Path.GetDirectoryName(GetType(SpanTableNewPoleTests).Assembly.Location)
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
        Dim pole = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso CDbl(b.InsertionPoint(0)) = 100)
        main.Activdoc.PickfirstSelectionSet.AddItems(New Object() {pole})
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            editor.TabControl1.SelectedTab = editor.TabPage5
            editor.ToolStripButton5.PerformClick()
            ProfilesTests.Answering(Sub() editor.Button4.PerformClick())
            Dim t = editor.DataGridView3
            Dim nov = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Single(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso CDbl(b.InsertionPoint(0)) = 130)
            Assert.Equal({"N-1", "Длина, м", "N-2", "Длина, м", "N-2", "Длина, м", "N-3"}, t.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText).ToArray())
            Assert.Equal({"100,00", "30,00", "30,00", nov.Handle}, {t(1, 0).Value, t(3, 0).Value, t(5, 0).Value, t(4, 1).Tag})
        End Using
        main.Hide()
    End Sub
End Class
