' J2 from a drawn line: "Продолжить ВЛ" continues it from the pole picked, and the branch routines
' draw from a pole; the picks come from the file that TELREVAN_CAD_PICKS names.
Public Class LineBranchTests
    Private Shared Function Control(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Function Poles(doc As Object) As List(Of Object)
        Return CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_ЛЭП_ПРО_Опора2023").ToList()
    End Function

    Private Shared Function Nomer(pole As Object) As String
        Return CStr(pole.GetAttributes()(6).TextString)
    End Function

    ' From the start, in the line template (which defines the pole block), line VL1 of the
    ' catalogue's project: poles N-1, N-2, N-3 at 0,0 / 100,0 / 200,0, drawn by "Нарисовать ВЛ".
    Private Shared Function NarisovatLiniyu(action As Action(Of TELREVAN.Form1, Object)) As Boolean
        Dim baza As String = Path.GetDirectoryName(GetType(LineBranchTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            Control(Of ComboBox)(main, "ComboBox1").Text = "ВЛИ 0,4кВ СИП"
            Control(Of DataGridView)(main, "DataGridView2")(0, 0).Value = "СИП-2 3х35+1х54,6"
            Control(Of TextBox)(main, "TextBox1").Text = "VL1"
            Control(Of TextBox)(main, "ПрефОоры").Text = "N-"
            Control(Of TextBox)(main, "НомОпоры").Text = "1"
            Control(Of ComboBox)(main, "ComboBox19").Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", "200,0", ""}, Sub() Control(Of ToolStrip)(main, "ToolStrip2").Items("ToolStripButton4").PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            action(main, main.Activdoc)
            main.Hide()
        End Using
        Return True
    End Function

    ' "Продолжить ВЛ": Esc at the pole pick gives the window back with the drawing unchanged; the
    ' last pole picked, the line goes on to the points picked with the numbers after its own, and
    ' the picked pole's record names the pole that follows it.
    <Fact>
    Public Sub LineContinuesFromItsLastPole()
        NarisovatLiniyu(
            Sub(main, doc)
                Dim knopka = Control(Of ToolStrip)(main, "ToolStrip2").Items("ToolStripButton5")
                Dim last = Poles(doc).Single(Function(p) Nomer(p) = "N-3")
                MainWindowTests.WithPicks({""}, Sub() knopka.PerformClick())
                Assert.True(main.Visible)
                Assert.Equal(3, Poles(doc).Count)
                MainWindowTests.WithPicks({last.Handle, "300,50", "400,50", ""}, Sub() knopka.PerformClick())
                Dim novye = Poles(doc).Where(Function(p) CInt(Nomer(p).Substring(2)) > 3).OrderBy(Function(p) CInt(Nomer(p).Substring(2))).ToList()
                Assert.NotEmpty(novye)
                Assert.Equal({400.0, 50.0}, {CDbl(novye.Last().InsertionPoint(0)), CDbl(novye.Last().InsertionPoint(1))})
                main.InfoBLOCK2023(last, 199)
                Assert.Equal(novye.First().Handle, main.masBLOCK2023(199, 22))
            End Sub)
    End Sub

    ' A main branch from N-2 starts the line named in the window (VL2), a branch of the existing
    ' line from N-1 stays on VL1: each puts its branch block at the pole, keeps its kind and names
    ' the pole drawn after it, on its line.
    <Fact>
    Public Sub BranchesAreDrawnFromAPole()
        NarisovatLiniyu(
            Sub(main, doc)
                Dim ko As Integer = 0
                Control(Of TextBox)(main, "TextBox1").Text = "VL2"
                MainWindowTests.WithPicks({"100,-100", "100,-200", ""}, Sub() main.MAGOTVETV2023(Poles(doc).Single(Function(p) Nomer(p) = "N-2"), ko, Nothing, Nothing))
                Control(Of TextBox)(main, "TextBox1").Text = "VL1"
                MainWindowTests.WithPicks({"0,100", "0,200", ""}, Sub() main.SUCHOTVETV2023(Poles(doc).Single(Function(p) Nomer(p) = "N-1"), ko, Nothing, Nothing))
                For Each vetv In {({"Магистральное ответвление", "VL2", "100"}), ({"Ответвление от существующей", "VL1", "0"})}
                    Dim blok = Poles(doc).Single(Function(p)
                                                     main.InfoBLOCK2023(p, 199)
                                                     Return main.masBLOCK2023(199, 32) = vetv(0)
                                                 End Function)
                    Assert.Equal({vetv(1), vetv(2)}, {CStr(blok.Layer), CStr(blok.InsertionPoint(0))})
                    main.InfoBLOCK2023(blok, 199)
                    Assert.Equal(vetv(1), CStr(doc.HandleToObject(main.masBLOCK2023(199, 22)).Layer))
                Next
            End Sub)
    End Sub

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
