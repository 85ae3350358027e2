' A line drawn from the start (older poles, Блок_Опора_Нилед, BLOCK2023 = 0) is read by the
' mechanical and the electrical calculation.
Public Class OlderLineWindowsTests
    ' The mechanical calculation lists the line with its poles, types and spans and its
    ' wire; the electrical one lists it, reads its poles through the express panel's MASSIVPAM with
    ' the load kept in the last pole (attribute 10), and computes: 10 kW / (√3 · 380 V) = 15,19 A.
    <Fact>
    Public Sub MechanicsAndElectricsReadOlderLine()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(OlderLineWindowsTests).Assembly.Location)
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
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"55,20", "125,20", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        main.starBlock.GetAttributes()(10).TextString = "10 (3ф.);1"
        Using m As New TELREVAN.Механика()
            m.Show()
            Assert.Equal("L7", m.ComboBox11.Text)
            Dim g = m.DataGridView2P
            Assert.Equal({"T-5", "T-6", "T-7"}, {g.Columns(1).HeaderText, g.Columns(3).HeaderText, g.Columns(5).HeaderText})
            Assert.Equal({"45,00", "70,00"}, {g(2, 8).Value, g(4, 8).Value})
            Assert.NotEqual("", CStr(g(1, 2).Value))
            Assert.Equal("СИП-2 3х35+1х54,6", m.DataGridView8(1, 0).Value)
        End Using
        Using el As New TELREVAN.Электрика()
            el.Show()
            Assert.Contains("L7", el.ComboBox1.Items.Cast(Of Object)().Select(Function(o) CStr(o)))
            el.ComboBox1.SelectedItem = "L7"
            el.GetType().GetMethod("ComboBox1_SelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(el, {el.ComboBox1, EventArgs.Empty})
            Dim t = el.DataGridView1
            Assert.Equal(3, t.RowCount)
            Assert.Equal({"T-5", "T-6", "T-7"}, {t(0, 0).Value, t(0, 1).Value, t(0, 2).Value})
            Assert.Equal({"СИП-2 3х35+1х54,6", "70,0"}, {t(4, 2).Value, t(3, 2).Value})
            Assert.Equal("15,19", t(11, 0).Value)
        End Using
    End Sub
End Class
