' On the main window's "Корректировка" tab, another mark chosen for the pole shown is taken
' into the drawing (attribute 1 "{\L<number>}\P<mark>"); the next tick no longer puts the old one back.
' Its "Вид опоры" list offers the pole shapes.
Public Class CorrectionTabMarkTests

    ' The README line drawn from the start and its pole N-2 (П1) shown on the tab by a tick.
    Private Shared Function Shown(ByRef opora As Object, ByRef tick As Action) As TELREVAN.Form1
        Dim papka As String = Path.GetDirectoryName(GetType(CorrectionTabMarkTests).Assembly.Location)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        MainWindowTests.WithPicks({"100,0", "200,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        opora = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object).Single(Function(o) o.ObjectName = "AcDbBlockReference" AndAlso CStr(o.GetAttributes()(1).TextString).StartsWith("{\LN-2}"))
        main.TabControl1.SelectedIndex = 1 : main.Obhandle = ""
        tick = Sub() GetType(TELREVAN.Form1).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, EventArgs.Empty})
        MainWindowTests.WithPicks({"PICKFIRST " & opora.Handle}, tick)
        Return main
    End Function

    <Fact>
    Public Sub MarkChosenForThePoleShownLandsInTheDrawing()
        Dim opora As Object = Nothing, tick As Action = Nothing
        Dim main = Shown(opora, tick)
        Assert.Equal("П1", main.ComboBox4.Text)
        main.ComboBox4.SelectedItem = "УП1"
        Dim g = TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView3
        For r = 0 To g.RowCount - 1
            Console.WriteLine("ROW " & CStr(g(1, r).Value) & " | " & CStr(g(11, r).Value) & " | " & CStr(g(4, r).Value) & " | " & CStr(g(5, r).Value) & " | " & CStr(g(12, r).Value))
        Next
        Console.WriteLine("ITEMS " & String.Join(", ", main.ComboBox4.Items.Cast(Of Object)))
        tick()
        Assert.Equal("УП1", main.ComboBox4.Text)
        Assert.Equal("{\LN-2}\PУП1", opora.GetAttributes()(1).TextString)
    End Sub

    ' "Вид опоры" offers the shapes that the first commit's ComboBox12 handler writes: square puts half the size in property 33.
    <Fact>
    Public Sub PoleShapeChosenLandsInTheDrawing()
        Dim opora As Object = Nothing, tick As Action = Nothing
        Dim main = Shown(opora, tick)
        main.TextBox15.Text = "1"
        main.ComboBox12.SelectedIndex = 0
        Assert.Equal(main.MASHTAB / 2, CDbl(opora.GetDynamicBlockProperties()(33).Value))
    End Sub

    ' A number typed for several chosen poles and Enter: a pole whose number holds no digit takes the
    ' typed text alone, and the poles after it are renumbered too.
    <Fact>
    Public Sub NumberTypedForSeveralPolesReachesEachPole()
        Dim opora As Object = Nothing, tick As Action = Nothing
        Dim main = Shown(opora, tick)
        Dim sled = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object).Single(Function(o) o.ObjectName = "AcDbBlockReference" AndAlso CStr(o.GetAttributes()(1).TextString).StartsWith("{\LN-3}"))
        Dim marka As String = CStr(sled.GetAttributes()(1).TextString).Substring(9)
        opora.GetAttributes()(1).TextString = "{\LТП}\PП1"
        main.koff = 0 : main.kolBLOK = 2 : main.Obhandle = opora.Handle & "^" & sled.Handle
        main.TextBox2.Text = "Оп."
        GetType(TELREVAN.Form1).GetMethod("TextBox2_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {main.TextBox2, New KeyEventArgs(Keys.Enter)})
        Assert.Equal({"{\LОп.}\PП1", "{\LОп.3}\P" & marka}, {opora.GetAttributes()(1).TextString, sled.GetAttributes()(1).TextString})
    End Sub

    ' "Вариант 2" chosen for several poles at once, one of them on another stand: each pole keeps
    ' its own stand in its specification (attribute 7), with no count.
    <Fact>
    Public Sub VariantChosenForSeveralPolesKeepsEachStand()
        Dim opora As Object = Nothing, tick As Action = Nothing
        Dim main = Shown(opora, tick)
        Dim opory = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(o) o.ObjectName = "AcDbBlockReference" AndAlso CStr(o.GetAttributes()(1).TextString).StartsWith("{\LN-")).ToList()
        opora.GetAttributes()(7).TextString = "СВ110-5*НИЛЕД*1*шт."
        MainWindowTests.WithPicks({"PICKFIRST " & String.Join(" ", opory.Select(Function(o) CStr(o.Handle)))}, tick)
        main.ComboBox5.SelectedIndex = 1
        Assert.Equal(opory.Select(Function(o) If(o Is opora, "СВ110-5", "СВ95-3") & "*НИЛЕД*0*шт."), opory.Select(Function(o) CStr(o.GetAttributes()(7).TextString)))
    End Sub
End Class
