Public Class EstimateWizardDataTests
    ' Final specification "СметаWIZARD": each ticked pole of the line gets its data (an XML
    ' description) in its extension dictionary; the write asks the pole for its Database first,
    ' which the CAD stand-in lacked, so nothing was stored while the window said it succeeded.
    <Fact>
    Public Sub EstimateWizardStoresThePoleData()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(EstimateWizardDataTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Activdoc = main.Activdoc
        f.Show()
        Do While f.BackgroundWorker1.IsBusy
            Application.DoEvents()
        Loop
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       okno.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        otvet.Start()
        Dim z As Integer = 0, oshibki As String = ""
        f.Zapolnenie10("VL1", z, oshibki)
        f.ToolStripButton73.PerformClick()
        otvet.Stop()
        Dim types As Object = Nothing, values As Object = Nothing
        main.Activdoc.HandleToObject(f.DataGridView100(10, 1).Value).GetExtensionDictionary().GetObject(TELREVAN.Form1.MyPropertyKey).GetXRecordData(types, values)
        Assert.Contains("Name=""Марка опоры"" Value=""А1""", CStr(values(0)))
        f.Hide()
    End Sub
End Class
