' "Пикетаж" on a line whose poles repeat their numbers: the question it asks names each
' repeated number once (the panel's other line commands share the same guard).
Public Class ExpressPanelRepeatedNumbersTests
    <Fact>
    Public Sub ChainageNamesRepeatedNumbersOnce()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelRepeatedNumbersTests).Assembly.Location)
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
        main.PICKET = "1" : main.PICKETL = "100"
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Show()
        panel.Namelinii = "SV1"
        Dim soobshcheniya As New List(Of String)
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If TypeOf okno Is TELREVAN.Пикет Then okno.AcceptButton.PerformClick()
                                       If okno.GetType().Name = "MessageBoxForm" Then
                                           soobshcheniya.Add(okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno))
                                           okno.DialogResult = DialogResult.No
                                       End If
                                   Next
                               End Sub
        otvet.Start()
        panel.ToolStripMenuItem22.PerformClick()
        otvet.Stop()
        panel.Close()
        Assert.Equal("На трассе: SV1-одинаковые опоры №: 1  2 " & vbCr & "Продолжить???", soobshcheniya(0))
    End Sub
End Class
