' The main window's "Полоса отвода" on a whole line keeps the line's poles loaded for the next run;
' that run draws each pole's outline where the first one did, as zooming to the poles leaves
' their points as they were.
Public Class RightOfWayOutlineTests
    <Fact>
    Public Sub SecondRunDrawsOutlinesInSamePlaces()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(RightOfWayOutlineTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "H20" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", "200,80", "150,20", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        main.ComboBox6.Text = "H20" : main.Namelinii = "H20" : main.linii = 0 : main.OKOF = 0
        main.RadioButton1.Checked = True
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm" Or o.GetType().Name = "Отвод").ToList()
                                       okno.DialogResult = If(okno.GetType().Name = "Отвод", DialogResult.OK, DialogResult.Yes)
                                   Next
                               End Sub
        otvet.Start()
        Dim kontury As New List(Of String)
        For zapusk = 1 To 2
            main.ToolStripMenuItem12.PerformClick()
            Dim ms = main.Activdoc.ModelSpace
            For i = 0 To ms.Count - 1
                If ms.Item(i).ObjectName = "AcDbPolyline" AndAlso ms.Item(i).Layer = main.ОТVOD1 Then kontury.Add(String.Join(";", CType(ms.Item(i).Coordinates, Double())))
            Next
        Next
        otvet.Stop()
        Dim pervye = kontury.Count \ 3
        Assert.True(pervye >= 3)
        Assert.Equal(kontury.Take(pervye), kontury.Skip(2 * pervye))
    End Sub
End Class
