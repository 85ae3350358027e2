' "Выделить участок" on a line whose poles repeat their numbers: the question it asks first
' names each repeated number once.
Public Class ExpressPanelSectionTests
    <Fact>
    Public Sub RepeatedNumbersAreNamedOnce()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelSectionTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "SV1" : main.ПрефОоры.Text = "N-"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        ' Three lines of two poles on one layer, each numbered from 1.
        For y = 0 To 2
            main.НомОпоры.Text = "1" : main.UGOL = 1000 : main.RIS = 0
            MainWindowTests.WithPicks({"100," & y * 50, ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, y * 50, 0}, main.UGOL, "", main.starBlock))
        Next
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Show()
        panel.Namelinii = "SV1"
        Dim soobshcheniya As New List(Of String)
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       soobshcheniya.Add(okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno))
                                       okno.DialogResult = If(soobshcheniya.Count = 1, DialogResult.Yes, DialogResult.No)
                                   Next
                               End Sub
        otvet.Start()
        panel.ToolStripMenuItem8.PerformClick()
        otvet.Stop()
        panel.Close()
        Assert.Equal("На трассе: SV1-одинаковые опоры №: 1  2 " & vbCr & "Продолжить???", soobshcheniya(1))
    End Sub
End Class
