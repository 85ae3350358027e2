' The express panel's "Оформить трассу..." with only the turn angles of the main line ticked, on a
' line drawn from the origin (as the README's example is), dimensions each turn: the first pass was
' told from a pole whose X is 0, and the angle pass was told by the span leaders' box.
Public Class ExpressPanelTurnAnglesTests
    <Fact>
    Public Sub TurnAfterPoleAtOriginIsDimensioned()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelTurnAnglesTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "Y3" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", "150,80", "250,80", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Namelinii = "Y3"
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible).ToList()
                                       If okno.GetType().Name = "MessageBoxForm" Then okno.DialogResult = DialogResult.Yes
                                       Dim nastroiki = TryCast(okno, TELREVAN.Оформление_настройки)
                                       If nastroiki IsNot Nothing Then
                                           nastroiki.CheckBox7.Checked = False
                                           nastroiki.CheckBox10.Checked = True
                                           nastroiki.Button1.PerformClick()
                                       End If
                                   Next
                               End Sub
        otvet.Start()
        panel.ToolStripMenuItem34.PerformClick()
        otvet.Stop()
        Dim vershiny As New List(Of String)
        For i = 0 To main.Activdoc.ModelSpace.Count - 1
            Dim e As Object = main.Activdoc.ModelSpace.Item(i)
            If e.ObjectName = "AcDb2LineAngularDimension" Then vershiny.Add(CStr(e.Coordinates(0)) & ";" & CStr(e.Coordinates(1)))
        Next
        Assert.Equal({"100;0", "150;80"}, vershiny.ToArray())
    End Sub
End Class
