' The main window's "Ведомости" → "Ведомость опор №3 (Word)", and the as-built pole sheet's
' "ЗАПОЛНИТЬ", on a line whose poles repeat their numbers: the question each asks names each repeated
' number once (the menu's other statements share the same guard); the as-built cable coordinates
' sheet's "ЗАПОЛНИТЬ" names a cable line's repeated section.
Public Class StatementRepeatedNumbersTests
    <Fact>
    Public Sub StatementNamesRepeatedNumbersOnce()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(StatementRepeatedNumbersTests).Assembly.Location)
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

    ' Answers the program's questions (No to the one on repeated numbers) while action runs; returns them.
    Private Shared Function Вопросы(action As Action) As List(Of String)
        Dim soobshcheniya As New List(Of String)
        Using otvet As New Timer With {.Interval = 100}
            AddHandler otvet.Tick, Sub()
                                       For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                                           Dim tekst As String = okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno)
                                           soobshcheniya.Add(tekst)
                                           okno.DialogResult = If(tekst.Contains("одинаковые"), DialogResult.No, DialogResult.Yes)
                                       Next
                                   End Sub
            otvet.Start()
            action()
        End Using
        Return soobshcheniya
    End Function

    ' Fills the as-built document (a template copied into a new project) from the drawing's blocks,
    ' each a line of attributes, on the line ticked in the grid of its kind.
    Private Shared Function Заполнить(template As String, blocks As String(), kabel As Boolean) As List(Of String)
        Dim papka = Path.GetDirectoryName(GetType(StatementRepeatedNumbersTests).Assembly.Location)
        Dim project As String = Path.Combine(Path.GetTempPath(), "telrevan_e27_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(project)
        File.Copy(Path.Combine(papka, "Файлы", template), Path.Combine(project, "05 " & template))
        Dim dwg As String = Path.Combine(project, "Линия.dwg")
        File.WriteAllText(dwg, "TELREVAN CAD stand-in drawing" & vbLf & String.Concat(blocks.Select(Function(b, h) "ENTITY" & vbTab & "A" & h + 1 & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & b.Split("|"c)(0) & vbTab & "InsertionPoint=" & h * 100 & ",0,0" & vbLf &
            String.Concat(b.Split("|"c).Skip(1).Select(Function(v, i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & v & vbTab & vbLf)) &
            String.Concat(Enumerable.Range(0, 60).Select(Function(i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & If(i = 8, "1) Линия", "0") & vbLf)))))
        TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
        TELREVAN.My.MyProject.Forms.Первоначальная.SQLite_DB = "Data Source=" & Path.Combine(papka, "База", "DatabaseLEPPRO.db")
        TELREVAN.My.MyProject.Forms.Первоначальная.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
        Using f As New TELREVAN.Исполнительная()
            Return Вопросы(Sub()
                               f.Show()
                               f.progIDstr = "AutoCAD.Application"
                               f.put = project
                               f.ZAPOLNITPROEKT()
                               GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(3, 0)})
                               If kabel Then f.DataGridView50.Rows.Add(True, "KL1") Else f.DataGridView5.Rows.Add(True, "VL1")
                               f.ToolStripButton7.PerformClick()
                               f.MSWordPAM.Quit()
                           End Sub)
        End Using
    End Function

    <Fact>
    Public Sub AsBuiltFillNamesRepeatedNumbersOnce()
        ' Three older poles of line VL1, each numbered N-1.
        Dim opora As String = "Layer=VL1" & vbTab & "Name=Блок_Опора_Нилед||{\LN-1}\PА1" & String.Concat(Enumerable.Repeat("|", 19))
        Dim soobshcheniya = Заполнить("Ведомость опор ВЛ.docx", {opora, opora, opora}, False)
        Assert.Equal("На трассе: VL1-одинаковые опоры №: 1 " & vbCr & "Продолжить???", soobshcheniya.Single(Function(s) s.Contains("одинаковые")))
    End Sub

    <Fact>
    Public Sub AsBuiltCableFillNamesRepeatedSection()
        ' Two sections of cable line KL1, both named "Участок 1".
        Dim uchastok As String = "Layer=KL1" & vbTab & "Name=Кабельная линия|Участок 1|||||#" & String.Concat(Enumerable.Repeat("|", 15))
        Dim soobshcheniya = Заполнить("Ведомость координат КЛ.docx", {uchastok, uchastok}, True)
        Assert.Equal("На трассе: KL1-одинаковые участки №: Участок 1 " & vbCr & "Продолжить???", soobshcheniya.Single(Function(s) s.Contains("одинаковые")))
    End Sub
End Class
