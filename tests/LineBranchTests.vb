' J2 from a drawn line: "Продолжить ВЛ" continues it from the pole picked; the picks come from the
' file that TELREVAN_CAD_PICKS names.
Public Class LineBranchTests
    Private Shared Function Control(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Function Poles(doc As Object) As List(Of Object)
        Return CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(e) e.ObjectName = "AcDbBlockReference" AndAlso e.Name = "Блок_ЛЭП_ПРО_Опора2023").ToList()
    End Function

    ' A line of three 2023 poles, then "Продолжить ВЛ": Esc at the pole pick gives the window back
    ' with the drawing unchanged; the last pole picked, the line goes on to the points picked with
    ' the numbers after its own, and the picked pole's record names the pole that follows it.
    <Fact>
    Public Sub LineContinuesFromItsLastPole()
        Dim baza As String = Path.GetDirectoryName(GetType(LineBranchTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            ' The drawing the line is drawn in: the line template, which defines the pole block.
            TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            Control(Of ComboBox)(main, "ComboBox1").Text = "ВЛИ 0,4кВ СИП"
            Control(Of DataGridView)(main, "DataGridView2").Columns(1).Visible = False
            Control(Of DataGridView)(main, "DataGridView2")(0, 0).Value = "СИП-2 3х35+1х54,6"
            Control(Of TextBox)(main, "TextBox1").Text = "VL1"
            Control(Of TextBox)(main, "ПрефОоры").Text = "N-"
            Control(Of TextBox)(main, "НомОпоры").Text = "1"
            Control(Of ComboBox)(main, "ComboBox19").Text = "трос"
            Dim knopki = Control(Of ToolStrip)(main, "ToolStrip2").Items
            MainWindowTests.WithPicks({"0,0", "100,0", "200,0", ""}, Sub() knopki("ToolStripButton4").PerformClick())
            Dim doc As Object = main.Activdoc
            Dim last = Poles(doc).OrderBy(Function(p) CDbl(p.InsertionPoint(0))).Last()
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            MainWindowTests.WithPicks({""}, Sub() knopki("ToolStripButton5").PerformClick())
            Assert.True(main.Visible)
            Assert.Equal(3, Poles(doc).Count)
            MainWindowTests.WithPicks({last.Handle, "300,50", "400,50", ""}, Sub() knopki("ToolStripButton5").PerformClick())
            Dim novye = Poles(doc).Where(Function(p) CInt(CStr(p.GetAttributes()(6).TextString).Substring(2)) > 3).OrderBy(Function(p) CInt(CStr(p.GetAttributes()(6).TextString).Substring(2))).ToList()
            Assert.NotEmpty(novye)
            Assert.Equal({400.0, 50.0}, {CDbl(novye.Last().InsertionPoint(0)), CDbl(novye.Last().InsertionPoint(1))})
            main.InfoBLOCK2023(last, 199)
            Assert.Equal(novye.First().Handle, main.masBLOCK2023(199, 22))
            main.Hide()
        End Using
    End Sub
End Class
