' "Развернуть трассу" on a panel just opened: its mode starts at "Вся трасса", the only mode
' the command takes, so the drawn line is turned round (its first pole takes the last number).
Public Class ExpressPanelTurnRouteTests
    <Fact>
    Public Sub FreshPanelTurnsTheWholeLine()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(ExpressPanelTurnRouteTests).Assembly.Location)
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
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"55,20", "125,20", "205,20", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Show()
        panel.Namelinii = "L7"
        Dim soobshcheniya As New List(Of String)
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       soobshcheniya.Add(okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno))
                                       okno.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        otvet.Start()
        panel.ToolStripMenuItem26.PerformClick()
        otvet.Stop()
        Assert.Equal("Команда выполнена УСПЕШНО!!!", soobshcheniya.Last())
        Dim first As Object = Nothing
        For i = 0 To main.Activdoc.ModelSpace.Count - 1
            Dim e As Object = main.Activdoc.ModelSpace.Item(i)
            If e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_Опора_Нилед" AndAlso e.InsertionPoint(0) = 10 Then first = e
        Next
        Assert.Contains("T-8", CStr(first.GetAttributes()(1).TextString))
        panel.Close()
    End Sub
End Class
