' "Список линий!" in the line properties moves the poles selected in the drawing to the line
' ticked in the list of lines.
Public Class LineOfPolesTests
    <Fact>
    Public Sub ChosenLineReachesSelectedPoles()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(LineOfPolesTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        ' Line LK2 of three older poles, as "Нарисовать ВЛ" draws it, and line LK3 beside it.
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "LK2" : main.ПрефОоры.Text = "R-" : main.НомОпоры.Text = "3"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks({"60,0", "120,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        main.Activdoc.Layers.Add("LK3")
        main.ComboBox6.Items.AddRange({"LK2", "LK3"})
        Dim opory = DirectCast(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(o) o.ObjectName = "AcDbBlockReference" AndAlso o.EffectiveName = "Блок_Опора_Нилед").ToList()
        Assert.Equal(3, opory.Count)
        main.Activdoc.SendCommand("_SELECT" & vbCr & "(handent """ & opory(1).Handle & """)" & vbCr & "(handent """ & opory(2).Handle & """)" & vbCr)
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Show()
        main.Obhandle = ""
        k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
        Assert.Equal("LK2", k.TextBox6V.Text)
        k.Button3V.PerformClick()
        Dim spisok = TELREVAN.My.MyProject.Forms.Линии
        spisok.CheckedListBox1.SetItemChecked(0, False)
        spisok.CheckedListBox1.SetItemChecked(1, True)
        spisok.Button1.PerformClick()
        Assert.Equal({"LK2", "LK3", "LK3"}, opory.Select(Function(o) CStr(o.Layer)).ToArray())
        k.Hide()
        main.Hide()
    End Sub
End Class
