' The shipped poles carry their wire's geometry ("Провод": type*H*S^…), so the mechanical
' calculation of a line drawn from the start has it: choosing the pole type fills the geometry
' grid and numbers its row for the line's wire, and "РАСЧЕТ (F5)" hangs the wire at H = 7 m.
Public Class PoleGeometryTests
    ' Line PG1 (N-1 … N-4: А1, П1, УА1, А1), span N-2 to N-3 of 100 m on pole type УП1; wind 25 m/s,
    ' 400 Па, ice 10 mm, terrain B: ice load 9,90 Н/м at 116,04 МПа over the 54,6 mm² neutral give
    ' the sag 9,90·100²/(8·116,04·54,6) = 1,95 m and the clearance 7,00 − 1,95 = 5,05 m.
    <Fact>
    Public Sub ChosenPoleTypeGivesWireGeometryForTheCalculation()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(PoleGeometryTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "PG1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks({"100,0", "200,0", "300,60", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Activdoc = main.Activdoc
        f.Show()
        Do While f.BackgroundWorker1.IsBusy
            Application.DoEvents()
        Loop
        Application.DoEvents()
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       okno.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        otvet.Start()
        f.ComboBox9.Text = "PG1" : f.TextBox30.Text = "N-2" : f.TextBox31.Text = "N-3"
        f.ToolStripButton30.PerformClick()
        f.ComboBox30.SelectedItem = "УП1"
        Assert.Equal({"СИП-2", "7000", "300", "1"}, Enumerable.Range(0, 4).Select(Function(c) CStr(f.DataGridView50(c, 0).Value)).ToArray())
        Assert.Equal(1, f.DataGridView50.RowCount)
        Assert.Equal(0, f.DataGridView51.RowCount)
        ' The post (9500 mm) stands 7,5 m above the ground, buried gст = 2000 mm.
        Assert.Equal({"7,5", "2"}, {CStr(f.DataGridView14(1, 10).Value), CStr(f.DataGridView14(1, 11).Value)})
        f.TextBox26.Text = "0" : f.TextBox27.Text = "0"
        f.RadioButton2.Checked = True
        f.TextBox4.Text = "25" : f.TextBox5.Text = "400" : f.TextBox6.Text = "10" : f.ComboBox1.Text = "B"
        f.ToolStripButton28.PerformClick()
        otvet.Stop()
        Dim itog = Enumerable.Range(0, f.DataGridView11.RowCount).ToDictionary(Function(r) CStr(f.DataGridView11(0, r).Value), Function(r) CStr(f.DataGridView11(1, r).Value))
        Assert.Equal({"1,95", "5,05"}, {itog("Максимальная стрела провеса, м"), itog("Минимальный габарит, м")})
        f.Hide()
    End Sub
End Class
