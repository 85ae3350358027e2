' Older poles moved to another line with "Список линий!" in the line properties carry
' that line's name in attribute 4 as well as in their layer, so the express panel's "Проверить
' линию" of the new line finds no "Слой не соответствует имени линии!".
Public Class MovedPolesCheckTests
    <Fact>
    Public Sub MovedPolesPassTheNewLinesCheck()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(MovedPolesCheckTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        Dim app As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application")
        main.Activdoc = app.Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        app.ActiveDocument = main.Activdoc
        main.TextBox1.Text = "LM2" : main.ПрефОоры.Text = "R-" : main.НомОпоры.Text = "3"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks({"60,0", "120,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        main.Activdoc.Layers.Add("LM3")
        main.ComboBox6.Items.AddRange({"LM2", "LM3"})
        Dim opory = DirectCast(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(o) o.ObjectName = "AcDbBlockReference").ToList()
        main.Activdoc.SendCommand("_SELECT" & vbCr & "(handent """ & opory(1).Handle & """)" & vbCr & "(handent """ & opory(2).Handle & """)" & vbCr)
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Show()
        main.Obhandle = ""
        k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
        k.Button3V.PerformClick()
        Dim spisok = TELREVAN.My.MyProject.Forms.Линии
        spisok.CheckedListBox1.SetItemChecked(0, False)
        spisok.CheckedListBox1.SetItemChecked(1, True)
        spisok.Button1.PerformClick()
        k.Hide()
        ' "Проверить линию" on LM3, its report read when it opens (it opens only with errors; the
        ' check closes the report it last showed, so the one shown is looked up each time).
        Dim panel = TELREVAN.My.MyProject.Forms.Экспресс_панель
        panel.Namelinii = "LM3"
        Dim oshibki As New List(Of String)
        Using closer As New Timer With {.Interval = 200}, user As New Ответчик(DialogResult.Yes)
            AddHandler closer.Tick, Sub()
                                        Dim otchet = TELREVAN.My.MyProject.Forms.Экспресс_проверка
                                        If otchet.Visible Then
                                            closer.Stop()
                                            For r = 0 To otchet.DataGridView1.RowCount - 1
                                                oshibki.Add(otchet.DataGridView1(0, r).Value & ": " & otchet.DataGridView1(1, r).Value)
                                            Next
                                            otchet.Close()
                                        End If
                                    End Sub
            closer.Start()
            panel.GetType().GetMethod("ToolStripMenuItem58_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(panel, {panel, EventArgs.Empty})
        End Using
        Assert.Empty(oshibki)
        main.Hide()
    End Sub
End Class
