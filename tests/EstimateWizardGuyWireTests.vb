Public Class EstimateWizardGuyWireTests
    ' "СметаWIZARD": a pole's "Наличие оттяжки" comes from its own catalogue row (column 15,
    ' Оттяжка); it was read from the catalogue row with the pole list's row number instead.
    <Fact>
    Public Sub GuyWireIsReadFromThePolesCatalogueRow()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(EstimateWizardGuyWireTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim opory As DataGridView = TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView3
        For Each r As DataGridViewRow In opory.Rows
            r.Cells(15).Value = If(CStr(r.Cells(1).Value) = "А1", "1*шт.", "0")
        Next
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
        Assert.Contains("Name=""Наличие оттяжки"" Value=""1""", CStr(values(0)))
        f.Hide()
    End Sub
End Class
