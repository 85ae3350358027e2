Imports System.IO

Public Class RouteEditorSpecificationTests
    ' A pole's specification: a count changed in the specification window of a route editor
    ' row marks the row as changed, so "2. Только изменения" writes it into the pole in the drawing.
    <Fact>
    Public Sub SpecificationSavedInWindowIsSavedByChangesOnly()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(RouteEditorSpecificationTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "LS1" : main.ПрефОоры.Text = "S-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks({"60,0", "120,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim f = TELREVAN.My.MyProject.Forms.Редактор
        f.Show()
        ProfilesTests.Answering(Sub() f.ToolStripButton1.PerformClick())
        Dim spec = TELREVAN.My.MyProject.Forms.Спецификация
        spec.DataGridView1.Rows.Clear()
        spec.DataGridView1.Rows.Add("СВ95-3 НИЛЕД", "1", "шт.")
        spec.DataGridView1.Rows.Add("SO 158 НИЛЕД", "3", "шт.")
        spec.forma = 1
        f.stroka = 1
        spec.ToolStripButton1.PerformClick()
        ProfilesTests.Answering(Sub() f.ToolStripMenuItem42.PerformClick())
        Dim pole As Object = main.Activdoc.HandleToObject(f.DataGridView1(0, 1).Value)
        Assert.Equal("СВ95-3*НИЛЕД*1*шт.*SO 158 НИЛЕД*3*шт.", CStr(pole.GetAttributes()(7).TextString))
        ' The wire label stays as the line was drawn (no project name put in front of it).
        Assert.Equal("СИП-2 3х35+1х54,6", CStr(pole.GetAttributes()(0).TextString))
        f.Hide()
        main.Hide()
    End Sub
End Class

Public Class RouteEditorRowMarkingMenuTests
    ' A right click on a pole's tick opens the row-marking menu, whose "1. Выбрать все" ticks
    ' every shown pole and counts the route's length.
    <Fact>
    Public Sub RightClickOnTickOpensRowMarkingMenu()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim f = TELREVAN.My.MyProject.Forms.Редактор
        f.Show()
        For Each dlina In {"10", "2,5"}
            Dim r = f.DataGridView1.Rows.Add()
            f.DataGridView1.Item(1, r).Value = False
            f.DataGridView1.Item(16, r).Value = dlina
        Next
        Dim right As New DataGridViewCellMouseEventArgs(1, 0, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        For Each m In {"OnCellMouseDown", "OnCellMouseUp", "OnCellMouseClick"}
            GetType(DataGridView).GetMethod(m, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {right})
        Next
        Assert.True(f.ContextMenuStrip1.Visible)
        f.ToolStripMenuItem1.PerformClick()
        Assert.Equal("Итоговая длина - " & Format(12.5, "0.0") & " м", f.ToolStripLabel1.Text)
        f.ContextMenuStrip1.Close()
        f.Hide()
    End Sub
End Class

Public Class RouteEditorBranchLoadTests
    ' A subscriber branch added from the pole editor (ДОБАВИТЬ) on a drawn pole: its row shows
    ' the branch's load and cos φ, which the command writes into columns 6 and 7, under their own
    ' headings.
    <Fact>
    Public Sub AddedBranchRowShowsItsLoad()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = IO.Path.GetDirectoryName(GetType(RouteEditorBranchLoadTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = IO.Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(IO.Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "LB1" : main.ПрефОоры.Text = "B-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks({"100,0", "200,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim pole = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso CStr(b.GetAttributes()(1).TextString).StartsWith("{\LB-2}"))
        main.Activdoc.PickfirstSelectionSet.AddItems(New Object() {pole})
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            MainWindowTests.WithPicks({"100,40"}, Sub() ProfilesTests.Answering(Sub() editor.ToolStripButton1.PerformClick()))
            Dim row = editor.DataGridView5.Rows(0)
            Assert.Equal({"P, кВт", "15", "Cosφ"}, {editor.DataGridView5.Columns(6).HeaderText, CStr(row.Cells(6).Value), editor.DataGridView5.Columns(7).HeaderText})
        End Using
        main.Hide()
    End Sub
End Class

Public Class RouteEditorOlderSpansTests
    ' Line VL1 of older poles from 0,0 over the picked points, as "Нарисовать ВЛ" draws it, with
    ' its second pole selected.
    Private Shared Function Линия(picks As String()) As List(Of Object)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = IO.Path.GetDirectoryName(GetType(RouteEditorOlderSpansTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = IO.Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(IO.Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks(picks, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim poles = CType(main.Activdoc.ModelSpace, IEnumerable).Cast(Of Object)().Where(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso b.Layer = "VL1").ToList()
        main.Activdoc.PickfirstSelectionSet.AddItems(New Object() {poles(1)})
        Return poles
    End Function

    ' The spans of a line of older poles in the pole editor: "Загрузить пролёты" lists the line
    ' from its first pole, each next pole found along the pole's own span, and "Расставить
    ' равномерно" from N-1 to N-3 puts N-2 halfway.
    <Fact>
    Public Sub OlderLineSpansAreListedAndEvened()
        Dim poles = Линия({"60,0", "200,0", "300,0", ""})
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            editor.ToolStripButton5.PerformClick()
            Assert.Equal({"N-1", "N-2", "N-3", "N-4"}, editor.ToolStripComboBox6.Items.Cast(Of String).ToArray)
            Assert.Equal({"60,00", "140,00", "100,00"}, {editor.DataGridView3(1, 0).Value, editor.DataGridView3(3, 0).Value, editor.DataGridView3(5, 0).Value})
            editor.ToolStripComboBox6.SelectedIndex = 0
            editor.ToolStripComboBox7.SelectedIndex = 2
            ProfilesTests.Answering(Sub() editor.ToolStripButton6.PerformClick())
            Assert.Equal({100.0, 0.0}, {Math.Round(CDbl(poles(1).InsertionPoint(0)), 2), Math.Round(CDbl(poles(1).InsertionPoint(1)), 2)})
            Assert.Equal({"100,00", "100,00"}, {editor.DataGridView3(1, 0).Value, editor.DataGridView3(3, 0).Value})
        End Using
        TELREVAN.My.MyProject.Forms.Form1.Hide()
    End Sub

    ' "Расставить равномерно" from N-1 to N-5 on older poles at 0 / 60 / 230 / 300 / 400: N-2 goes
    ' 40 forward and N-3 30 back, and their chainage marks follow, ПК0+60 to ПК1+00 and ПК2+30
    ' to ПК2+00.
    <Fact>
    Public Sub EvenedPolesMoveTheirChainageMarks()
        Линия({"60,0", "230,0", "300,0", "400,0", ""})
        Dim doc = TELREVAN.My.MyProject.Forms.Form1.Activdoc
        TELREVAN.My.MyProject.Forms.Form1.MASHTAB = 1
        Dim marks = {60.0, 230.0}.Select(Function(x) doc.ModelSpace.InsertBlock(New Double() {x, 0, 0}, "Пикетаж", 1, 1, 1, 0)).ToArray
        marks(0).GetAttributes()(0).TextString = "ПК0+60" : marks(1).GetAttributes()(0).TextString = "ПК2+30"
        Using editor As New TELREVAN.Редактор_опоры()
            editor.Show()
            editor.ToolStripButton5.PerformClick()
            editor.ToolStripComboBox6.SelectedIndex = 0
            editor.ToolStripComboBox7.SelectedIndex = 4
            ProfilesTests.Answering(Sub() editor.ToolStripButton6.PerformClick())
        End Using
        TELREVAN.My.MyProject.Forms.Form1.Hide()
        Assert.Equal({"ПК1+00", "ПК2+00"}, marks.Select(Function(m) CStr(m.GetAttributes()(0).TextString)).ToArray)
    End Sub
End Class
