' J2 from a drawn line: "Продолжить ВЛ" continues it from the pole picked, and the branch routines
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
    ' catalogue's project: poles N-1, N-2, N-3 at 0,0 / 100,0 / 200,0, drawn by "Нарисовать ВЛ"
    ' with the older poles (BLOCK2023 0) or the 2023 ones (1, as a saved line's record sets it).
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
            MainWindowTests.WithPicks({"0,0", "100,0", "200,0", ""}, Sub() Control(Of ToolStrip)(main, "ToolStrip2").Items("ToolStripButton4").PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            action(main, main.Activdoc)
            main.Hide()
        End Using
    End Sub

    ' "Продолжить ВЛ", on a line of each generation: Esc at the pole pick gives the window back
    ' with the drawing unchanged; the last pole picked, the line goes on from it to the points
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
                    MainWindowTests.WithPicks({last.Handle, "300,50", "400,50", ""}, Sub() knopka.PerformClick())
                    Dim opory = Poles(doc).Select(Function(p) Nomer(p) & " " & CDbl(p.InsertionPoint(0)) & "," & CDbl(p.InsertionPoint(1))).OrderBy(Function(t) t).ToList()
                    Assert.Equal({"N-1 0,0", "N-2 100,0", "N-3 200,0", "N-4 300,50", "N-5 400,50"}, opory)
                End Sub)
        Next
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
