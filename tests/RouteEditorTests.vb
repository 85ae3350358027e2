Imports System.Drawing

Public Class RouteEditorTests
    ' A pole row of the route editor as its load leaves it: ticked in column 1, number in column
    ' 3, start and end "X; Y" in columns 11 and 12, span length in column 16.
    Private Shared Function Опора(f As TELREVAN.Редактор, номер As String, начало As String, конец As String, длина As String) As Integer
        Dim r = f.DataGridView1.Rows.Add()
        f.DataGridView1.Item(1, r).Value = True
        f.DataGridView1.Item(3, r).Value = номер
        f.DataGridView1.Item(11, r).Value = начало
        f.DataGridView1.Item(12, r).Value = конец
        f.DataGridView1.Item(16, r).Value = длина
        Return r
    End Function

    Private Shared Function Номера(f As TELREVAN.Редактор) As String
        Return String.Join(" ", f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)))
    End Function

    ' The shipped catalogue in the hidden form's grids, as the program's start loads it.
    Private Shared Sub Каталог()
        Dim start = TELREVAN.My.MyProject.Forms.Первоначальная
        start.SQLite_DB = "Data Source=" & IO.Path.Combine(IO.Path.GetDirectoryName(GetType(RouteEditorTests).Assembly.Location), "База", "DatabaseLEPPRO.db")
        start.Загрузка(TELREVAN.My.MyProject.Forms.Первоначальная_База)
    End Sub

    ' Marking the visible rows recounts the route's total length from the ticked spans.
    <Fact>
    Public Sub MarkingAllRowsShowsTotalLength()
        Using f As New TELREVAN.Редактор()
            Опора(f, "1", "0; 0", "10; 0", "10,5")
            Опора(f, "2", "10; 0", "30; 0", "20")
            Dim r = Опора(f, "3", "30; 0", "40; 0", "7")
            f.DataGridView1.Rows(r).Visible = False
            f.ToolStripMenuItem1.PerformClick()
            Assert.Equal("Итоговая длина - " & Format(30.5, "0.0") & " м", f.ToolStripLabel1.Text)
        End Using
    End Sub

    ' Switching the device mode on while no visible row is ticked leaves an empty line list
    ' and the editor free for the next step (koff back at 0).
    <Fact>
    Public Sub DeviceModeWithNoTickedRowFreesEditor()
        Using f As New TELREVAN.Редактор()
            f.ComboBox1.Items.AddRange({"!Все", "ВЛ-1"})
            f.ComboBox1.Text = "ВЛ-1"
            f.ToolStripButton20.PerformClick()
            Assert.Equal(0, f.koff)
        End Using
    End Sub

    ' The specification dialog of poles with different wire lists: with "Линия №2" chosen, it
    ' ticks the second wire of each pole.
    <Fact>
    Public Sub SpecificationDialogTicksChosenLineOfEachPole()
        Using f As New TELREVAN.Редактор()
            f.ComboBox1.Items.AddRange({"!Все", "ВЛ-1"})
            f.ComboBox1.Text = "ВЛ-1"
            For Each провода In {"A;B", "C;D"}
                Dim r = Опора(f, "1", "0; 0", "1; 0", "1")
                f.DataGridView1.Item(9, r).Value = провода
                f.DataGridView1.Item(10, r).Value = "П1"
            Next
            f.koff = 1
            f.ToolStripComboBox1.Items.AddRange({"Все", "Линия №1", "Линия №2"})
            f.ToolStripComboBox1.SelectedIndex = 2
            Dim seen = ""
            Using t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       Dim dialog = TELREVAN.My.MyProject.Forms.Редактор_спецификация
                                       If Not dialog.Visible Then Exit Sub
                                       seen = String.Join(" ", dialog.CheckedListBox1.CheckedItems.Cast(Of Object))
                                       dialog.Close()
                                   End Sub
                t.Start()
                f.ToolStripButton23.PerformClick()
            End Using
            Assert.Equal("B D", seen)
        End Using
    End Sub

    ' Sorting by pole number compares the numbers, not the text: 2 comes before 10.
    <Fact>
    Public Sub SortByNumberIsNumeric()
        Using f As New TELREVAN.Редактор()
            Опора(f, "10", "0; 0", "1; 0", "1")
            Опора(f, "2", "0; 0", "1; 0", "1")
            Опора(f, "1", "0; 0", "1; 0", "1")
            f.ToolStripMenuItem16.PerformClick()
            Assert.Equal("1 2 10", Номера(f))
        End Using
    End Sub

    ' Sorting by coordinates follows the route from its free end, each span starting where the
    ' previous one ends.
    <Fact>
    Public Sub SortByCoordinatesFollowsRoute()
        Using f As New TELREVAN.Редактор()
            Опора(f, "В", "20; 0", "30; 0", "10")
            Опора(f, "А", "0; 0", "10; 0", "10")
            Опора(f, "Б", "10,000; 0", "20; 0", "10")
            f.ToolStripMenuItem17.PerformClick()
            Assert.Equal("А Б В", Номера(f))
        End Using
    End Sub

    ' Clearing the table drops the equipment entries "1]" to "8]" from a pole's specification,
    ' keeps the others, leaves flag 9 (column 38) alone and marks the row for saving.
    <Fact>
    Public Sub ClearingTableDropsEquipmentOfEachKind()
        Using f As New TELREVAN.Редактор()
            Dim r = Опора(f, "1", "0; 0", "1; 0", "1")
            For k = 30 To 38
                f.DataGridView1.Item(k, r).Value = True
            Next
            f.DataGridView1.Item(21, r).Value = "1]Заземление;1*a^8]Муфта;1*b^9]Доп;1*c^10]Доп2;1*d"
            f.ToolStripMenuItem38.PerformClick()
            Assert.Equal("9]Доп;1*c^10]Доп2;1*d", f.DataGridView1.Item(21, r).Value)
            Assert.False(CBool(f.DataGridView1.Item(37, r).Value))
            Assert.True(CBool(f.DataGridView1.Item(38, r).Value))
            Assert.Equal(Color.Yellow, f.DataGridView1.Item(3, r).Style.BackColor)
        End Using
    End Sub

    ' Checking the poles: Заменить in the check window writes the catalogue's specification
    ' back to the editor's row and into the pole block in the drawing, and drops the checked row.
    <Fact>
    Public Sub ReplacingCheckedPoleUpdatesRowAndBlock()
        Dim definition As New System.Text.StringBuilder("BLOCK" & vbTab & "Блок_Опора_Нилед" & vbLf)
        For i = 0 To 17
            definition.Append(vbTab & "ATTDEF" & vbTab & "A" & i & vbTab & vbTab & vbLf)
        Next
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "telrevan_check_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & definition.ToString())
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, "Блок_Опора_Нилед", 1, 1, 1, 0)
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор
        editor.Activdoc = doc
        editor.progIDstr = "AutoCAD.Application"
        Dim r = Опора(editor, "1", "0; 0", "1; 0", "1")
        editor.DataGridView1.Item(0, r).Value = pole.Handle
        editor.DataGridView1.Item(0, r).Tag = "Блок_Опора_Нилед"
        editor.DataGridView1.Item(18, r).Value = "Старая*Завод*шт.*1"
        Dim check = TELREVAN.My.MyProject.Forms.Редактор_проверка
        check.DataGridView1.RowCount = 1
        check.DataGridView1.Item(0, 0).Tag = r
        check.DataGridView1.Item(4, 0).Value = "СВ95*Завод*шт.*1"
        check.DataGridView1.Item(5, 0).Value = "0"
        check.DataGridView1.Item(6, 0).Value = "3ф*СИП-2*3х70+1х95"
        check.DataGridView1.Item(7, 0).Value = "Кабели"
        check.DataGridView1.Item(8, 0).Value = "Рожки"
        GetType(DataGridView).GetMethod("OnCellContentClick", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(check.DataGridView1, {New DataGridViewCellEventArgs(3, 0)})
        Assert.Equal("СВ95*Завод*шт.*1", editor.DataGridView1.Item(18, r).Value)
        Assert.Equal("Кабели", editor.DataGridView1.Item(11, r).Tag)
        Dim attributes As Object = pole.GetAttributes()
        Assert.Equal({"СВ95*Завод*шт.*1", "3ф*СИП-2*3х70+1х95", "0", "СИП-2", "3х70+1х95", "Рожки", "Кабели"},
                     {attributes(7).TextString, attributes(8).TextString, attributes(9).TextString, attributes(10).TextString, attributes(12).TextString, attributes(16).TextString, attributes(17).TextString})
        Assert.Equal(0, check.DataGridView1.RowCount)
        editor.DataGridView1.Rows.Clear()
    End Sub

    ' Checking the poles: a pole erased from the drawing meanwhile can't be updated there, so
    ' Заменить says so and keeps its row in the check window.
    <Fact>
    Public Sub ReplacingErasedPoleKeepsCheckedRow()
        Dim doc As Object = ProfilesTests.OpenDrawing("ENTITY" & vbTab & "E1" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Name=Блок_Опора_Нилед" & vbLf)
        doc.HandleToObject("E1").Delete()
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор
        editor.Activdoc = doc
        Dim r = Опора(editor, "1", "0; 0", "1; 0", "1")
        editor.DataGridView1.Item(0, r).Value = "E1"
        editor.DataGridView1.Item(0, r).Tag = "Блок_Опора_Нилед"
        Dim check = TELREVAN.My.MyProject.Forms.Редактор_проверка
        check.DataGridView1.RowCount = 1
        check.DataGridView1.Item(0, 0).Tag = r
        ProfilesTests.Answering(Sub() GetType(DataGridView).GetMethod("OnCellContentClick", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(check.DataGridView1, {New DataGridViewCellEventArgs(3, 0)}))
        Assert.Equal(1, check.DataGridView1.RowCount)
        check.DataGridView1.RowCount = 0
        editor.DataGridView1.Rows.Clear()
    End Sub

    ' "Применить к опорам": a one-row specification reaches each ticked pole as
    ' "mark*plant*count*unit", and an empty wire sign as "", the forms that the editor reads back
    ' when the pole is opened again.
    <Fact>
    Public Sub ApplyingOneRowSpecificationKeepsMarkAndPlantApart()
        Каталог()
        Dim spec = TELREVAN.My.MyProject.Forms.Спецификация
        spec.DataGridView1.Rows.Clear()
        spec.DataGridView1.Rows.Add("СВ95-3 НИЛЕД", "2", "шт.")
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор
        Dim r = Опора(editor, "2", "0; 0", "1; 0", "1")
        Dim list = TELREVAN.My.MyProject.Forms.Редактор_Список_опор
        list.CheckedListBox1.Items.Clear()
        list.CheckedListBox1.Items.Add("N-2", True)
        list.MASOP(0) = r
        GetType(Button).GetMethod("OnClick", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(list.Button1, {EventArgs.Empty})
        Assert.Equal("СВ95-3*НИЛЕД*2*шт.", editor.DataGridView1.Item(18, r).Value)
        Assert.Equal("", editor.DataGridView1.Item(11, r).Tag)
        editor.DataGridView1.Rows.Clear()
    End Sub

    ' "Применить к опорам": an entry marked 20] in the pole's list ticks columns 35 and 37 on
    ' every ticked pole, as on the pole whose specification is open.
    <Fact>
    Public Sub ApplyingEntryMarked20TicksItsColumnsOnEveryPole()
        Каталог()
        Dim spec = TELREVAN.My.MyProject.Forms.Спецификация
        spec.DataGridView1.Rows.Clear()
        spec.DataGridView1.Rows.Add("СВ95-3 НИЛЕД", "2", "шт.")
        spec.DataGridView2.Rows.Clear()
        spec.DataGridView2.Rows.Add("Светильник")
        spec.otvetv = "20]Светильник*ЖКУ*1*шт."
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор
        Dim r = Опора(editor, "1", "0; 0", "1; 0", "1")
        Dim r2 = Опора(editor, "2", "1; 0", "2; 0", "1")
        editor.stroka = r
        Dim list = TELREVAN.My.MyProject.Forms.Редактор_Список_опор
        list.CheckedListBox1.Items.Clear()
        list.CheckedListBox1.Items.Add("N-1", True)
        list.CheckedListBox1.Items.Add("N-2", True)
        list.MASOP(0) = r : list.MASOP(1) = r2
        GetType(Button).GetMethod("OnClick", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(list.Button1, {EventArgs.Empty})
        Assert.Equal({True, True, True, True}, {CBool(editor.DataGridView1.Item(35, r).Value), CBool(editor.DataGridView1.Item(37, r).Value), CBool(editor.DataGridView1.Item(35, r2).Value), CBool(editor.DataGridView1.Item(37, r2).Value)})
        editor.DataGridView1.Rows.Clear()
        spec.DataGridView2.Rows.Clear()
        spec.otvetv = ""
    End Sub

    ' "Применить к опорам" on 2023 poles drawn from the start: the other ticked pole's block
    ' is saved with its own row's values (column 24 here), not with those of the open pole.
    <Fact>
    Public Sub Applying2023PoleSavesOtherPoleWithItsOwnValues()
        Dim baza As String = IO.Path.GetDirectoryName(GetType(RouteEditorTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = IO.Path.Combine(baza, "База")
        Using start As New TELREVAN.Первоначальная()
            start.Show()
            Application.DoEvents()
            Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(IO.Path.Combine(baza, "Файлы", "Шаблон файла ВЛ.dwg"))
            Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
            main.BLOCK2023 = 1
            main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
            main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
            main.TextBox1.Text = "VL1" : main.ПрефОоры.Text = "N-" : main.НомОпоры.Text = "1"
            main.ComboBox19.Text = "трос"
            MainWindowTests.WithPicks({"0,0", "100,0", ""}, Sub() main.ToolStripButton4.PerformClick())
            TELREVAN.My.MyProject.Forms.Меню.Hide()
            Dim spec = TELREVAN.My.MyProject.Forms.Спецификация
            spec.DataGridView1.Rows.Clear()
            spec.DataGridView1.Rows.Add("СВ95-3 НИЛЕД", "2", "шт.")
            spec.DataGridView2.Rows.Clear()
            Dim editor = TELREVAN.My.MyProject.Forms.Редактор
            editor.Activdoc = doc
            Dim list = TELREVAN.My.MyProject.Forms.Редактор_Список_опор
            list.CheckedListBox1.Items.Clear()
            editor.DataGridView1.Rows.Clear()
            For Each x In {0, 100}
                Dim r = Опора(editor, CStr(x \ 100 + 1), x & "; 0", x + 100 & "; 0", "100")
                Dim pole = CType(doc.ModelSpace, IEnumerable).Cast(Of Object)().First(Function(b) b.ObjectName = "AcDbBlockReference" AndAlso CDbl(b.InsertionPoint(0)) = x)
                editor.DataGridView1.Item(0, r).Value = pole.Handle
                editor.DataGridView1.Item(0, r).Tag = "Блок_ЛЭП_ПРО_Опора2023"
                editor.DataGridView1.Item(24, r).Value = "ЛЭП-" & x
                editor.DataGridView1.Item(25, r).Value = "Основная трасса"
                list.CheckedListBox1.Items.Add("N-" & r + 1, True)
                list.MASOP(r) = r
            Next
            editor.stroka = 0
            GetType(Button).GetMethod("OnClick", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(list.Button1, {EventArgs.Empty})
            main.InfoBLOCK2023(doc.HandleToObject(editor.DataGridView1.Item(0, 1).Value), 300)
            Assert.Equal("ЛЭП-100", main.masBLOCK2023(300, 37))
            editor.DataGridView1.Rows.Clear()
            main.Hide()
            doc.Close(False)
        End Using
    End Sub

    ' Equipment on a pole: ticking an equipment cell of a ticked pole opens Оборудование with
    ' the catalogue entries of that kind for the pole's brand and project; the one chosen goes into
    ' the pole's specification (column 21), the cell stays ticked and the row is marked for saving.
    <Fact>
    Public Sub TickingEquipmentCellAddsChosenEntryToPole()
        Каталог()
        Dim poles = TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView3
        Dim p = Enumerable.Range(0, poles.RowCount).First(Function(i) CStr(poles(1, i).Value) = "П1")
        poles(24, p).Value = "^1]Заземление*ЗП-1*1*шт.^2]Разрядник*ОПН*1*шт."
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор
        Dim r = Опора(editor, "2", "0; 0", "1; 0", "1")
        editor.DataGridView1.Item(8, r).Value = "ВЛИ 0,4кВ СИП"
        editor.DataGridView1.Item(9, r).Value = "СИП-2 3х35"
        editor.DataGridView1.Item(10, r).Value = "П1"
        editor.DataGridView1.Item(21, r).Value = "0"
        editor.ToolStripComboBox1.Items.Clear()
        editor.ToolStripComboBox1.Items.AddRange({"Все", "1"})
        editor.ToolStripComboBox1.SelectedIndex = 1
        GetType(DataGridView).GetMethod("OnCellClick", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(editor.DataGridView1, {New DataGridViewCellEventArgs(30, r)})
        Dim picker = TELREVAN.My.MyProject.Forms.Оборудование
        Assert.Equal({"Заземление"}, picker.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells(0).Value)).ToArray)
        Assert.False(editor.Enabled)
        picker.DataGridView1.Item(1, 0).Value = True
        picker.Button1.PerformClick()
        Assert.Equal("1]Заземление;1*ЗП-1*1*шт.", editor.DataGridView1.Item(21, r).Value)
        Assert.True(CBool(editor.DataGridView1.Item(30, r).Value))
        Assert.True(editor.Enabled)
        Assert.Equal(Color.Yellow, editor.DataGridView1.Item(3, r).Style.BackColor)
        poles(24, p).Value = ""
        editor.DataGridView1.Rows.Clear()
    End Sub

    ' Equipment into the drawing: after the picker, "Добавить дополнительное оборудование в
    ' спецификацию" and ДОБАВИТЬ write the pole's specification (column 21) into its block's record
    ' (field 16), the block type being the one that the load left on the row.
    <Fact>
    Public Sub AddedEquipmentReachesPoleRecord()
        Каталог()
        Dim poles = TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView3
        Dim p = Enumerable.Range(0, poles.RowCount).First(Function(i) CStr(poles(1, i).Value) = "П1")
        poles(24, p).Value = "^1]Заземление*ЗП-1*1*шт."
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "telrevan_equipment_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & "BLOCK" & vbTab & "Блок_ЛЭП_ПРО_Опора2023" & vbLf)
        Dim doc As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        For i As Integer = 0 To 50
            k.masBLOCK2023(1, i) = ""
        Next
        k.SOHRAN2023(pole, 1)
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор
        editor.Activdoc = doc
        Dim r = Опора(editor, "2", "0; 0", "1; 0", "1")
        editor.DataGridView1.Item(0, r).Value = pole.Handle
        editor.DataGridView1.Item(0, r).Tag = "Блок_ЛЭП_ПРО_Опора2023"
        editor.DataGridView1.Item(8, r).Value = "ВЛИ 0,4кВ СИП"
        editor.DataGridView1.Item(9, r).Value = "СИП-2 3х35"
        editor.DataGridView1.Item(10, r).Value = "П1"
        editor.DataGridView1.Item(21, r).Value = "0"
        editor.ToolStripComboBox1.Items.Clear()
        editor.ToolStripComboBox1.Items.AddRange({"Все", "1"})
        editor.ToolStripComboBox1.SelectedIndex = 1
        ' A click on the pole's equipment cell: mouse down, then click.
        Dim mouse = System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance
        GetType(DataGridView).GetMethod("OnCellMouseDown", mouse).Invoke(editor.DataGridView1, {New DataGridViewCellMouseEventArgs(30, r, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
        GetType(DataGridView).GetMethod("OnCellClick", mouse).Invoke(editor.DataGridView1, {New DataGridViewCellEventArgs(30, r)})
        Dim picker = TELREVAN.My.MyProject.Forms.Оборудование
        picker.DataGridView1.Item(1, 0).Value = True
        picker.Button1.PerformClick()
        ' The button closes the dialog that it opens anew, so ДОБАВИТЬ is pressed on the one shown.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim dialog = TELREVAN.My.MyProject.Forms.Редактор_спецификация
                               If dialog.Visible Then t.Stop() : dialog.Button5.PerformClick()
                           End Sub
        t.Start()
        editor.ToolStripButton23.PerformClick()
        k.InfoBLOCK2023(pole, 2)
        Assert.Equal("1]Заземление;1*ЗП-1*1*шт.", k.masBLOCK2023(2, 16))
        poles(24, p).Value = ""
        editor.DataGridView1.Rows.Clear()
    End Sub

    ' A pole's spans: "Загрузить пролёты" lays out the open pole's whole line from its first
    ' pole, following the records (field 21 the previous pole, 22 the next), with the spans between.
    <Fact>
    Public Sub LoadingSpansListsLineFromFirstPole()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "telrevan_spans_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & "BLOCK" & vbTab & "Блок_ЛЭП_ПРО_Опора2023" & vbLf)
        Dim app As Object = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application")
        Dim doc As Object = app.Documents.Open(file)
        IO.File.Delete(file)
        app.ActiveDocument = doc
        Dim poles = {0, 30, 70}.Select(Function(x) doc.ModelSpace.InsertBlock(New Double() {x, 0, 0}, "Блок_ЛЭП_ПРО_Опора2023", 1, 1, 1, 0)).ToArray
        Dim k = TELREVAN.My.MyProject.Forms.Корректировка_новая
        For n = 0 To 2
            For i As Integer = 0 To 50
                k.masBLOCK2023(1, i) = ""
            Next
            k.masBLOCK2023(1, 0) = "N-"
            k.masBLOCK2023(1, 1) = CStr(n + 1)
            k.masBLOCK2023(1, 2) = If(n = 1, "П1", "А1")
            If n > 0 Then k.masBLOCK2023(1, 21) = poles(n - 1).Handle
            If n < 2 Then k.masBLOCK2023(1, 22) = poles(n + 1).Handle
            k.SOHRAN2023(poles(n), 1)
        Next
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Using f As New TELREVAN.Редактор_опоры()
            f.BlockPAM = poles(1)
            f.ImaBlocka = "Блок_ЛЭП_ПРО_Опора2023"
            f.ToolStripButton5.PerformClick()
            Assert.Equal({"N-1", "Длина, м", "N-2", "Длина, м", "N-3"}, f.DataGridView3.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray)
            Assert.Equal({"А1", Format(30, "0.00"), "П1", Format(40, "0.00"), "А1"}, Enumerable.Range(0, 5).Select(Function(j) CStr(f.DataGridView3(j, 0).Value)).ToArray)
            Assert.Equal(poles(2).Handle, f.DataGridView3(4, 1).Tag)
            Assert.Equal(2, f.ToolStripComboBox7.SelectedIndex)
        End Using
    End Sub
    ' On a line "Нарисовать ВЛ" draws (older poles, no saved record): ЗАГРУЗИТЬ scans the
    ' drawing and lists its poles with the line's length.
    <Fact>
    Public Sub LoadingDrawnLineListsItsPoles()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim papka = Path.GetDirectoryName(GetType(RouteEditorTests).Assembly.Location)
        TELREVAN.My.MySettings.Default.ПутьБД = Path.Combine(papka, "База")
        Dim start As New TELREVAN.Первоначальная()
        start.Show()
        Application.DoEvents()
        Dim main As TELREVAN.Form1 = TELREVAN.My.MyProject.Forms.Form1
        main.ComboBox1.Text = "ВЛИ 0,4кВ СИП"
        main.DataGridView2(0, 0).Value = "СИП-2 3х35+1х54,6"
        main.progIDstr = "AutoCAD.Application"
        main.Activdoc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(Path.Combine(papka, "Файлы", "Шаблон файла ВЛ.dwg"))
        main.TextBox1.Text = "LK2" : main.ПрефОоры.Text = "R-" : main.НомОпоры.Text = "3"
        main.VINOSKA100(main.DataGridView2, main.ComboBox1.Text, 0)
        main.UGOL = 1000 : main.RIS = 0
        For i As Integer = 0 To 200
            main.MassivPAM99(i, 0) = "" : main.MassivPAM99(i, 1) = 0
        Next
        MainWindowTests.WithPicks({"60,0", "120,0", ""}, Sub() main.RISOVANIE(main.Activdoc, New Double() {0, 0, 0}, main.UGOL, "", main.starBlock))
        Dim f = TELREVAN.My.MyProject.Forms.Редактор
        f.Show()
        ProfilesTests.Answering(Sub() f.ToolStripButton1.PerformClick())
        Assert.Equal(3, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        Assert.Equal("Итоговая длина - " & Format(120, "0.0") & " м", f.ToolStripLabel1.Text)
        f.Hide()
        main.Hide()
    End Sub

    ' Loading a line that mixes an older Нилед pole (under 60 dynamic properties) with a newer
    ' one: each pole is read in its own layout, so the newer pole met after the older keeps its
    ' fitting tags (attributes 18 and 19).
    <Fact>
    Public Sub LoadReadsEachNiledPoleInItsOwnLayout()
        Dim опора = Function(handle As String, свойства As Integer, атрибуты As Integer)
                        Dim s As New System.Text.StringBuilder("ENTITY" & vbTab & handle & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=VL1" & vbTab & "Name=Блок_Опора_Нилед" & vbLf)
                        For i = 0 To атрибуты - 1
                            s.Append(vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & "К" & i & vbLf)
                        Next
                        For i = 0 To свойства - 1
                            s.Append(vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & "0" & vbLf)
                        Next
                        Return s.ToString()
                    End Function
        Using f As New TELREVAN.Редактор()
            f.Activdoc = ProfilesTests.OpenDrawing("LAYER" & vbTab & "VL1" & vbLf & опора("B1", 30, 18) & опора("B2", 62, 20))
            f.MASSIV("VL1", 0)
            Dim r = f.DataGridView2.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value) = "B2")
            Assert.Equal({"К18", "К19"}, {r.Cells(15).Tag, r.Cells(16).Tag})
        End Using
    End Sub

    ' Deleting more than a thousand active poles removes every one of them from the table, as
    ' their objects are deleted from the drawing.
    <Fact>
    Public Sub ManyActivePolesAllDeleted()
        Dim doc As Object = ProfilesTests.OpenDrawing("ENTITY" & vbTab & "E1" & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=0" & vbTab & "Name=Блок_Опора_Нилед" & vbLf)
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim editor = TELREVAN.My.MyProject.Forms.Редактор
        editor.Activdoc = doc
        editor.DataGridView1.Rows.Clear()
        For n = 0 To 1001
            Dim r = Опора(editor, CStr(n + 1), "0; 0", "1; 0", "1")
            editor.DataGridView1.Item(0, r).Value = If(n = 1001, "E1", "")
        Next
        ProfilesTests.Answering(Sub() editor.ToolStripButton11.PerformClick())
        Assert.Equal(0, editor.DataGridView1.RowCount)
    End Sub
End Class
