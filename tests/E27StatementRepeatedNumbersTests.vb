' J18, the main window's "Ведомости" → "Ведомость опор №3 (Word)", and J14, the as-built pole sheet's
' "ЗАПОЛНИТЬ", on a line whose poles repeat their numbers: the question each asks names each repeated
' number once (the menu's other statements share the same guard).
Public Class E27StatementRepeatedNumbersTests
    <Fact>
    Public Sub StatementNamesRepeatedNumbersOnce()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(E27StatementRepeatedNumbersTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "SV3" : main.ПрефОоры.Text = "N-"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        ' Three lines of two poles on one layer, each numbered from 1.
        For y = 0 To 2
            main.НомОпоры.Text = "1" : main.UGOL = 1000 : main.RIS = 0
            MainWindowTests.WithPicks({"100," & y * 50, ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, y * 50, 0}, main.UGOL, "", main.starBlock))
        Next
        main.ComboBox6.Text = "SV3"
        main.Namelinii = "SV3"
        Dim soobshcheniya As New List(Of String)
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If okno.GetType().Name = "MessageBoxForm" Then
                                           Dim tekst As String = okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno)
                                           soobshcheniya.Add(tekst)
                                           okno.DialogResult = If(tekst.Contains("одинаковые"), DialogResult.No, DialogResult.Yes)
                                       End If
                                   Next
                               End Sub
        otvet.Start()
        main.ToolStripMenuItem86.PerformClick()
        otvet.Stop()
        Assert.Equal("На трассе: SV3-одинаковые опоры №: 1  2 " & vbCr & "Продолжить???", soobshcheniya.Single(Function(s) s.Contains("одинаковые")))
    End Sub

    <Fact>
    Public Sub AsBuiltFillNamesRepeatedNumbersOnce()
        Dim papka = Path.GetDirectoryName(GetType(E27StatementRepeatedNumbersTests).Assembly.Location)
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_e27_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        File.Copy(Path.Combine(papka, "Файлы", "Ведомость опор ВЛ.docx"), Path.Combine(project, "05 Ведомость опор ВЛ.docx"))
        Dim dwg As String = Path.Combine(project, "Линия.dwg")
        ' Three older poles of line VL1, each numbered N-1.
        File.WriteAllText(dwg, "TELREVAN CAD stand-in drawing" & vbLf & String.Concat(Enumerable.Range(1, 3).Select(Function(h) "ENTITY" & vbTab & "A" & h & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=VL1" & vbTab & "Name=Блок_Опора_Нилед" & vbTab & "InsertionPoint=" & h * 100 & ",0,0" & vbLf &
            String.Concat(Enumerable.Range(0, 21).Select(Function(i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & If(i = 1, "{\LN-1}\PА1", "") & vbTab & vbLf)) &
            String.Concat(Enumerable.Range(0, 24).Select(Function(i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & "0" & vbLf)))))
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & Path.Combine(papka, "База", "DatabaseLEPPRO.db")
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Dim soobshcheniya As New List(Of String)
        Using f As New TELREVAN.Исполнительная(), otvet As New Timer With {.Interval = 100}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                                           Dim tekst As String = okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno)
                                           soobshcheniya.Add(tekst)
                                           okno.DialogResult = If(tekst.Contains("одинаковые"), DialogResult.No, DialogResult.Yes)
                                       Next
                                   End Sub
            otvet.Start()
            f.Show()
            f.progIDstr = "AutoCAD.Application"
            f.put = project
            f.ZAPOLNITPROEKT()
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(3, 0)})
            f.DataGridView5.Rows.Add(True, "VL1")
            f.ToolStripButton7.PerformClick()
            f.MSWordPAM.Quit()
        End Using
        Assert.Equal("На трассе: VL1-одинаковые опоры №: 1 " & vbCr & "Продолжить???", soobshcheniya.Single(Function(s) s.Contains("одинаковые")))
    End Sub
End Class
