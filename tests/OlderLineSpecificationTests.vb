' Final specification of a line of older poles (Блок_Опора_Нилед) drawn from the start: the
' poles are listed from their attributes, and "Поопорная №2" gives each pole's post the shipped
' catalogue's mass (0,75 t as 750 kg) and standard.
Public Class OlderLineSpecificationTests
    <Fact>
    Public Sub OlderPolesPostsTakeCatalogueMassAndStandard()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(OlderLineSpecificationTests).Assembly.Location)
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
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks({"100,0", "200,0", "300,60", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Activdoc = main.Activdoc
        Dim z As Integer = 0, oshibki As String = ""
        f.Zapolnenie10("VL1", z, oshibki)
        Assert.Equal("", oshibki)
        Assert.Equal({"VL1", "1", "2", "3", "4"}, f.DataGridView100.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(If(r.Index = 0, r.Cells(1).Value, r.Cells(2).Value))).ToArray())
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       okno.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        otvet.Start()
        f.ToolStripButton38.PerformClick()
        otvet.Stop()
        Dim stoyki = f.DataGridView13.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells(2).Value) = "СВ95-3").ToList()
        Assert.Equal(3, stoyki.Count)
        Assert.All(stoyki, Sub(r) Assert.Superset(New HashSet(Of String) From {"750", "ТУ 5863-001"}, New HashSet(Of String)(r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)))))
    End Sub
End Class
