' A line drawn from the start read back by what reads it: a new line draws the older pole
' (Блок_Опора_Нилед, BLOCK2023 = 0), which the calculations read; a 2023 pole is read by the
' statements through the main window's MASSIVPAM, its posts from its record and its direction from
' its end grip; its labels laid out keep its number.
Public Class DrawnLineReadBackTests
    Private Shared ReadOnly Tochki As String() = {"55,20", "125,20", "205,20", "245,50", "293,86", ""}

    ' The main window after the start, its project and wire chosen, on a drawing of the line
    ' template, line L7 from pole T-5 at (10, 20).
    Private Shared Function Glavnoe() As TELREVAN.Form1
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(DrawnLineReadBackTests).Assembly.Location)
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
        ' As "Нарисовать ВЛ" starts a line: no previous pole, none of this line's poles to copy.
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        Return main
    End Function

    ' The calculations list the older line and "ЗАПОЛНИТЬ" fills the section T-5 to T-10 from
    ' its poles: span, pole type and post of the start pole, post of the end pole.
    <Fact>
    Public Sub CalculationsFillFromOlderLine()
        Dim main = Glavnoe()
        MainWindowTests.WithPicks(Tochki, Sub() main.RISOVANIE(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        Dim f = TELREVAN.My.MyProject.Forms.Form2
        f.Activdoc = main.Activdoc
        f.Show()
        Do While f.BackgroundWorker1.IsBusy
            Application.DoEvents()
        Loop
        Application.DoEvents()
        Assert.Contains("L7", f.ComboBox9.Items.Cast(Of Object)().Select(Function(o) CStr(o)))
        f.ComboBox9.Text = "L7" : f.TextBox30.Text = "T-5" : f.TextBox31.Text = "T-10"
        Dim soobshcheniya As New List(Of String)
        Dim otvet As New Timer With {.Interval = 300}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType().Name = "MessageBoxForm").ToList()
                                       soobshcheniya.Add(okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno))
                                       okno.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        otvet.Start()
        f.ToolStripButton30.PerformClick()
        otvet.Stop()
        Assert.Equal("Команда выполнена УСПЕШНО!!!", soobshcheniya.Last())
        Assert.Equal({"45", "А1", "СВ95-3 НИЛЕД", "А1", "СВ95-3 НИЛЕД"}, {f.TextBox32.Text, f.ComboBox30.Text, f.ComboBox21.Text, f.ComboBox31.Text, f.ComboBox22.Text})
        f.Hide()
    End Sub

    ' The statements read a drawn 2023 line through MASSIVPAM: each pole's posts (its
    ' record's, not the wire in its attribute 7) and its span's direction, from which the
    ' placement statement takes the turn (0,6435 rad, 36° 52', at T-8).
    <Fact>
    Public Sub StatementsRead2023PolesPostsAndTurns()
        Dim main = Glavnoe()
        main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
        MainWindowTests.WithPicks(Tochki, Sub() main.RISOVANIE2023(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        main.MASSIVPAM("L7")
        Dim g = main.DataGridView10
        Assert.Equal(6, g.RowCount)
        Assert.All(Enumerable.Range(0, 6), Sub(r) Assert.StartsWith("СВ95-3*НИЛЕД*1*шт.", CStr(g(18, r).Value)))
        Assert.Equal({"45,0", "70,0", "80,0", "50,0", "60,0"}, Enumerable.Range(0, 5).Select(Function(r) CStr(g(16, r).Value)).ToArray())
        Assert.Equal({0.0, 0.0, 0.0, 0.6435, 0.6435}, Enumerable.Range(0, 5).Select(Function(r) Math.Round(CDbl(g(1, r).Value(1).value), 4)).ToArray())
    End Sub

    ' The pole editor lays out a 2023 pole's number and type labels after its mark changed; the
    ' number stays in attribute 6.
    <Fact>
    Public Sub PoleLabelsLaidOutKeepNumber()
        Dim main = Glavnoe()
        main.nastrBLOCK2023 = String.Join("^", Enumerable.Repeat("1", 30))
        MainWindowTests.WithPicks({"55,20", ""}, Sub() main.RISOVANIE2023(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        Dim opora = main.starBlock
        Dim atr = opora.GetAttributes
        atr(5).TextString = "УА1"
        main.VINOSKAOP(atr, opora.GetDynamicBlockProperties)
        Assert.Equal({"T-6", "УА1"}, {CStr(opora.GetAttributes(6).TextString), CStr(opora.GetAttributes(5).TextString)})
    End Sub

    ' Three straight poles of a drawn 2023 line chosen in the drawing and changed to the anchor
    ' pole in the line properties: the three take the new grade, the others keep theirs, and every
    ' pole keeps its number.
    <Fact>
    Public Sub LinePropertiesChangeOnlyChosenPoles()
        Dim main = Glavnoe()
        main.nastrBLOCK2023 = "1^2,5^0^1^2,5^0^1^5^-10^1^0^1^2,5^0^1^0^1^2^0^0^2^1"
        MainWindowTests.WithPicks(Tochki, Sub() main.RISOVANIE2023(main.Activdoc, New Double() {10, 20, 0}, main.UGOL, "", main.starBlock))
        Dim doc = main.Activdoc
        Dim opory = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference").OrderBy(Function(e) CDbl(e.InsertionPoint(0))).ToList()
        For Each o In opory
            main.InfoBLOCK2023(o, 300)
            main.masBLOCK2023(300, 24) = "101,5"
            main.SOHRAN2023(o, 300)
        Next
        Dim vybor = {opory(1), opory(2), opory(4)}
        doc.SendCommand("_SELECT" & vbCr & String.Join(" ", vybor.Select(Function(o) "(handent """ & o.Handle & """)")) & vbCr)
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        k.Show()
        main.Obhandle = ""
        k.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {k, EventArgs.Empty})
        Assert.Equal(3, k.Kolvl)
        k.ComboBox4V.SelectedIndex = k.ComboBox4V.Items.IndexOf("УА1")
        Dim itog As New List(Of String)
        For Each o In opory
            k.InfoBLOCK2023(o, 300)
            itog.Add(CStr(o.GetAttributes(6).TextString) & " " & CStr(o.GetAttributes(5).TextString) & " " & k.masBLOCK2023(300, 2) & " " & k.masBLOCK2023(300, 24))
        Next
        Assert.Equal({"T-5 А1 А1 101,5", "T-6 УА1 УА1 101,5", "T-7 УА1 УА1 101,5", "T-8 УА1 УА1 101,5", "T-9 УА1 УА1 101,5", "T-10 А1 А1 101,5"}, itog.ToArray())
        k.Close()
    End Sub

    ' On an older line (BLOCK2023 = 0): poles laid out along the lighting points are the older
    ' pole on the line's layer, one a point, numbered on, the end pole without a span.
    <Fact>
    Public Sub LightingOnOlderLineDrawsOlderPoles()
        Dim main = Glavnoe()
        main.BLOCK2023 = 0 : main.МаркаОпоры.Text = "П1"
        Dim line = main.Activdoc.ModelSpace.AddLightWeightPolyline(New Double() {0, 0, 90, 0})
        ProfilesTests.Picks(line.Handle & " 1,0")
        Dim osv = TELREVAN.My.MyProject.Forms.Освещение
        osv.Show()
        ProfilesTests.Answering(Sub() osv.ToolStripButton1.PerformClick())
        ProfilesTests.Answering(Sub() osv.ToolStripButton3.PerformClick())
        Dim poles = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Layer = "L7").ToList
        Assert.Equal({"Блок_Опора_Нилед 0 30 T-5", "Блок_Опора_Нилед 30 30 T-6", "Блок_Опора_Нилед 60 30 T-7", "Блок_Опора_Нилед 90 0 T-8"},
                     poles.Select(Function(p) p.Name & " " & CDbl(p.InsertionPoint(0)) & " " & Math.Round(CDbl(p.GetDynamicBlockProperties()(0).Value)) & " " & CStr(p.GetAttributes()(1).TextString).Split("}"c)(0).Substring(3)).ToArray())
        osv.Hide()
    End Sub
End Class
