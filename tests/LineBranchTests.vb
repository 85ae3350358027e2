' From a drawn line: "Продолжить ВЛ" continues it from the pole picked, and the branch routines
' draw from a pole; the picks come from the file that TELREVAN_CAD_PICKS names.
Public Class LineBranchTests
    Private Shared Function Control(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Function Poles(doc As Object) As List(Of Object)
        Return CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso (e.Name = "Блок_ЛЭП_ПРО_Опора2023" Or e.Name = "Блок_Опора_Нилед")).ToList()
    End Function

    ' A 2023 pole's number is its attribute 6; an older pole's stands in attribute 1, "{\L N-1}\Ptype".
    Private Shared Function Nomer(pole As Object) As String
        If pole.Name = "Блок_ЛЭП_ПРО_Опора2023" Then Return CStr(pole.GetAttributes()(6).TextString)
        Dim t As String = CStr(pole.GetAttributes()(1).TextString)
        Return t.Substring(3, t.IndexOf("}") - 3)
    End Function

    ' From the start, in the line template (which defines both pole blocks), line VL1 of the
    ' catalogue's project: poles N-1 (А1), N-2 (УА1, turning 45°), N-3 at 0,0 / 100,0 / 200,100,
    ' drawn by "Нарисовать ВЛ" with the older poles (BLOCK2023 0) or the 2023 ones (1, as a saved
    ' line's record sets it).
    Private Shared Sub NarisovatLiniyu(block2023 As Integer, action As Action(Of TELREVAN.Form1, Object))
        Dim baza As String = Path.GetDirectoryName(GetType(LineBranchTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.BLOCK2023 = block2023
            Control(Of ComboBox)(main, "ComboBox1").Text = "ВЛИ 0,4кВ СИП"
            Control(Of DataGridView)(main, "DataGridView2")(0, 0).Value = "СИП-2 3х35+1х54,6"
            Control(Of TextBox)(main, "TextBox1").Text = "VL1"
            Control(Of TextBox)(main, "ПрефОоры").Text = "N-"
            Control(Of TextBox)(main, "НомОпоры").Text = "1"
            Control(Of ComboBox)(main, "ComboBox19").Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", "200,100", ""}, Sub() Control(Of ToolStrip)(main, "ToolStrip2").Items("ToolStripButton4").PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            action(main, main.Activdoc)
            main.Hide()
        End Using
    End Sub

    ' "Продолжить ВЛ", on a line of each generation: Esc at the pole pick gives the window back
    ' with the drawing unchanged; the line saved (its record as "Сохранить" writes it, with the
    ' pole kind in a tenth field) and its last pole picked, the line goes on from it to the points
    ' picked, numbered after it, with no second pole on the picked one.
    <Fact>
    Public Sub LineContinuesFromItsLastPole()
        For Each block2023 In {0, 1}
            NarisovatLiniyu(block2023,
                Sub(main, doc)
                    Dim knopka = Control(Of ToolStrip)(main, "ToolStrip2").Items("ToolStripButton5")
                    Dim last = Poles(doc).Single(Function(p) Nomer(p) = "N-3")
                    MainWindowTests.WithPicks({""}, Sub() knopka.PerformClick())
                    Assert.True(main.Visible)
                    Assert.Equal(3, Poles(doc).Count)
                    doc.SummaryInfo.AddCustomInfo("Построение_TALRIVIO", "ВЛИ 0,4кВ СИП^VL1^^N-^СИП-2 3х35+1х54,6^0*40*40*40*40*40*40*40*40*40*40*40*20*0*40^П1@0@0@ОП@@@@ВЛИ 0,4кВ СИП#УП1@30@0@ОУП@@@@ВЛИ 0,4кВ СИП#УА1@90@0@ОУА@@@@ВЛИ 0,4кВ СИП#А1@0@0@ОА@@@@ВЛИ 0,4кВ СИП^0*0*0**00*трос^2*****^" & block2023)
                    MainWindowTests.WithPicks({last.Handle, "300,150", "400,150", ""}, Sub() knopka.PerformClick())
                    Assert.Equal({"N-1 0,0", "N-2 100,0", "N-3 200,100", "N-4 300,150", "N-5 400,150"}, Opory(Poles(doc)))
                End Sub)
        Next
    End Sub

    ' "Ответвление", a subscriber branch of one and of three phases, on a line of each generation:
    ' pole N-2's grade (УА1) allows none, and the code says so; from N-1 the branch block stands at
    ' the pole with its span to the point picked, and the window asks whether to draw another.
    <Fact>
    Public Sub SubscriberBranchIsDrawnFromAPole()
        For Each block2023 In {0, 1}
            For Each tri In {DialogResult.No, DialogResult.Yes}
                NarisovatLiniyu(block2023,
                    Sub(main, doc)
                        Dim knopka = Control(Of ToolStrip)(main, "ToolStrip4").Items("ToolStripButton10")
                        Dim opory = Poles(doc)
                        Dim soobshcheniya = Otvety(tri, Sub() MainWindowTests.WithPicks({opory.Single(Function(p) Nomer(p) = "N-2").Handle}, Sub() knopka.PerformClick()))
                        Assert.Equal("Нельзя построить ответвление для данной марки опоры!!!", soobshcheniya.Last())
                        Assert.Equal(3, Poles(doc).Count)
                        soobshcheniya = Otvety(tri, Sub() MainWindowTests.WithPicks({opory.Single(Function(p) Nomer(p) = "N-1").Handle, "0,-50", ""}, Sub() knopka.PerformClick()))
                        Assert.Equal("ПОСТРОИТЬ ещё одно ответвление???", soobshcheniya.Last())
                        Dim vetv = Poles(doc).Except(opory).Single()
                        Dim din = vetv.GetDynamicBlockProperties()
                        Assert.Equal("0,0", CDbl(vetv.InsertionPoint(0)) & "," & CDbl(vetv.InsertionPoint(1)))
                        Assert.Equal(50.0, CDbl(din(0).Value), 6)
                        Assert.Equal(3 * Math.PI / 2, CDbl(din(1).Value), 6)
                    End Sub)
            Next
        Next
    End Sub

    ' A main branch from N-2 starts the line named in the window (VL2), a branch of the existing
    ' line from N-1 stays on VL1, on a line of each generation: each puts its branch block at the
    ' pole and its poles on the points picked, on its line.
    <Fact>
    Public Sub BranchesAreDrawnFromAPole()
        For Each block2023 In {0, 1}
            NarisovatLiniyu(block2023,
                Sub(main, doc)
                    Dim ko As Integer = 0
                    Dim opory = Poles(doc)
                    Control(Of TextBox)(main, "TextBox1").Text = "VL2"
                    Dim pole = opory.Single(Function(p) Nomer(p) = "N-2")
                    MainWindowTests.WithPicks({"100,-100", "100,-200", ""}, Sub() If block2023 = 1 Then main.MAGOTVETV2023(pole, ko, Nothing, Nothing) Else main.MAGOTVETV(pole, ko, Nothing, Nothing))
                    Control(Of TextBox)(main, "TextBox1").Text = "VL1"
                    pole = opory.Single(Function(p) Nomer(p) = "N-1")
                    MainWindowTests.WithPicks({"0,100", "0,200", ""}, Sub() If block2023 = 1 Then main.SUCHOTVETV2023(pole, ko, Nothing, Nothing) Else main.SUCHOTVETV(pole, ko, Nothing, Nothing))
                    Dim novye = Poles(doc).Except(opory).Select(Function(p) p.Layer & " " & CDbl(p.InsertionPoint(0)) & "," & CDbl(p.InsertionPoint(1))).OrderBy(Function(t) t, StringComparer.Ordinal).ToList()
                    Assert.Equal({"VL1 0,0", "VL1 0,100", "VL1 0,200", "VL2 100,-100", "VL2 100,-200", "VL2 100,0"}, novye)
                End Sub)
        Next
    End Sub

    ' A branch of the existing 2023 line, from a pole whose catalogue circuit holds "+1": its
    ' record keeps the rope chosen (field 12); with the rope cleared, the next branch keeps none.
    <Fact>
    Public Sub BranchKeepsOnlyTheRopeChosen()
        NarisovatLiniyu(1,
            Sub(main, doc)
                Dim katalog = TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView3
                For r As Integer = 0 To katalog.RowCount - 1
                    If Not katalog.Rows(r).IsNewRow Then katalog(3, r).Value = "1+1"
                Next
                Dim ko As Integer = 0
                Dim opory = Poles(doc)
                MainWindowTests.WithPicks({"0,100", ""}, Sub() main.SUCHOTVETV2023(opory.Single(Function(p) Nomer(p) = "N-1"), ko, Nothing, Nothing))
                Control(Of ComboBox)(main, "ComboBox19").Text = ""
                MainWindowTests.WithPicks({"200,200", ""}, Sub() main.SUCHOTVETV2023(opory.Single(Function(p) Nomer(p) = "N-3"), ko, Nothing, Nothing))
                Dim mesto = Function(p As Object) CDbl(p.InsertionPoint(0)) & "," & CDbl(p.InsertionPoint(1))
                Dim tros = Poles(doc).Except(opory).Where(Function(p) mesto(p) = "0,0" Or mesto(p) = "200,100").Select(
                    Function(p)
                        main.InfoBLOCK2023(p, 300)
                        Return mesto(p) & " " & main.masBLOCK2023(300, 12)
                    End Function).OrderBy(Function(t) t, StringComparer.Ordinal).ToList()
                Assert.Equal({"0,0 трос", "200,100 "}, tros)
            End Sub)
    End Sub

    Private Shared Function Opory(poles As List(Of Object)) As List(Of String)
        Return poles.Select(Function(p) Nomer(p) & " " & CDbl(p.InsertionPoint(0)) & "," & CDbl(p.InsertionPoint(1))).OrderBy(Function(t) t, StringComparer.Ordinal).ToList()
    End Function

    ' Runs the action answering the program's questions: "Трёхфазное ответвление?" with tri,
    ' another branch with No, the others with Yes, the branch wire window with its OK; returns the
    ' messages shown.
    Private Shared Function Otvety(tri As DialogResult, action As Action) As List(Of String)
        Dim soobshcheniya As New List(Of String)
        Dim otvet As New Timer With {.Interval = 200}
        AddHandler otvet.Tick, Sub()
                                   For Each okno As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Visible AndAlso o.Modal).ToList()
                                       If okno.GetType().Name <> "MessageBoxForm" Then CType(okno.AcceptButton, Button).PerformClick() : Continue For
                                       Dim tekst As String = okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno)
                                       soobshcheniya.Add(tekst)
                                       okno.DialogResult = If(tekst = "Трёхфазное ответвление?", tri, If(tekst.StartsWith("ПОСТРОИТЬ"), DialogResult.No, DialogResult.Yes))
                                   Next
                               End Sub
        otvet.Start()
        action()
        otvet.Stop()
        Return soobshcheniya
    End Function

    ' Button13 selects the object the window showed last (Obhandle100) in the drawing.
    <Fact>
    Public Sub LastShownObjectIsSelected()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = MainWindowTests.OpenDrawing()
        Dim pole = main.Activdoc.ModelSpace.InsertBlock(New Double() {10, 20, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
        main.Obhandle100 = pole.Handle
        GetType(TELREVAN.Form1).GetMethod("Button13_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {Nothing, EventArgs.Empty})
        Assert.Equal(CStr(pole.Handle), CStr(main.Activdoc.PickfirstSelectionSet.Item(0).Handle))
    End Sub
End Class
