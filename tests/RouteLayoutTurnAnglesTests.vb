' The main window's "Оформить трассу" with "Углы поворота" on a line drawn from the origin (as the
' README's example is) dimensions the turn at the second pole too: the first pass was told from a
' pole whose X is 0, so that turn lost its angle.
Public Class RouteLayoutTurnAnglesTests
    <Fact>
    Public Sub TurnAfterPoleAtOriginIsDimensioned()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(RouteLayoutTurnAnglesTests).Assembly.Location)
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
        MainWindowTests.WithPicks({"100,0", "150,80", "250,80", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        main.ComboBox6.Text = "H20" : main.Namelinii = "H20" : main.linii = 0 : main.OKOF = 0
        main.RadioButton1.Checked = True
        main.CheckBox5.Checked = True
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       okno.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        otvet.Start()
        main.ToolStripButton9.PerformClick()
        otvet.Stop()
        Dim vershiny As New List(Of String)
        For i = 0 To main.Activdoc.ModelSpace.Count - 1
            Dim e As Object = main.Activdoc.ModelSpace.Item(i)
            If e.ObjectName = "AcDb2LineAngularDimension" Then vershiny.Add(CStr(e.Coordinates(0)) & ";" & CStr(e.Coordinates(1)))
        Next
        Assert.Equal({"100;0", "150;80"}, vershiny.ToArray())
    End Sub
End Class
