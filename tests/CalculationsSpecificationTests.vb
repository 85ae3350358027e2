Public Class CalculationsSpecificationTests
    ' Final specification "Сохранить в DWG": the template's table takes the specification's
    ' rows under its header row (Поз., Наименование, Тип/марка, Код, Завод, Ед. изм., Кол., ...).
    <Fact>
    Public Sub SpecificationSavedToDwgFillsTheTemplateTable()
        Dim papka = Path.GetDirectoryName(GetType(CalculationsSpecificationTests).Assembly.Location)
        Dim file = Path.Combine(Path.GetTempPath(), "telrevan_spec_" & Guid.NewGuid().ToString("N") & ".dwg")
        TELREVAN.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Using f As New TELREVAN.Form2()
            f.Show()
            f.put = Path.Combine(papka, "Файлы") & Path.DirectorySeparatorChar
            f.VidSPEC = 1
            f.DataGridView13.Rows.Add("3.1", "Зажим анкерный", "SO 158", "НИЛЕД", "шт", "4")
            Answering(file, Sub() f.ToolStripButton20.PerformClick())
        End Using
        Dim cells = IO.File.ReadAllLines(file).Where(Function(l) l.StartsWith(vbTab & "CELL")).Select(Function(l) l.Substring(6)).ToList()
        Assert.Contains("0,1" & vbTab & "Наименование и техническая характеристика", cells)
        Assert.Equal({"3.1", "Зажим анкерный", "SO 158", "НИЛЕД", "шт", "4"}, {"1,0", "1,1", "1,2", "1,4", "1,5", "1,6"}.Select(Function(k) cells.First(Function(c) c.StartsWith(k & vbTab)).Substring(k.Length + 1)).ToArray())
    End Sub

    ' Saving the general specification to Word leaves the wire row chosen in the list (rr) as
    ' it was, so a wire picked afterwards is still taken and ticked (the save counted its table
    ' rows in rr and left it past the wire list).
    <Fact>
    Public Sub WirePickedAfterSpecificationSavedToWordIsTaken()
        Dim papka = Path.GetDirectoryName(GetType(CalculationsSpecificationTests).Assembly.Location)
        Dim file = Path.Combine(Path.GetTempPath(), "telrevan_spec_" & Guid.NewGuid().ToString("N") & ".docx")
        Using f As New TELREVAN.Form2()
            f.Show()
            f.put = Path.Combine(papka, "Файлы") & Path.DirectorySeparatorChar
            f.VidSPEC = 1
            f.DataGridView13.Rows.Add("1", "Линейная арматура") : f.DataGridView13.Rows.Add("1.1", "Зажим анкерный", "SO 158", "НИЛЕД", "шт", "4")
            f.DataGridView8.RowCount = 1
            CType(f.DataGridView8(0, 0), DataGridViewComboBoxCell).Items.Add("СИП-2 3х35+1х54,6")
            f.rr = 0 : f.colum = 0
            Answering(file, Sub() f.ToolStripButton18.PerformClick())
            f.DataGridView8.CurrentCell = f.DataGridView8(0, 0)
            f.DataGridView8.BeginEdit(True)
            CType(f.DataGridView8.EditingControl, ComboBox).SelectedIndex = 0
            f.DataGridView8.EndEdit()
            Assert.True(IO.File.Exists(file))
            Assert.Equal(True, f.DataGridView8(2, 0).Value)
        End Using
    End Sub

    ' Mechanical calculation: "info" beside the wire in the list opens the wire's catalogue
    ' card (Информация1, as the final specification's wire list does), with its mass 480 kg/km; it
    ' looked the wire up among the fittings and showed nothing.
    <Fact>
    Public Sub WireInfoOpensTheWireCard()
        Dim provoda As DataGridView = TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView5
        provoda.ColumnCount = 25
        provoda.Rows.Add(Enumerable.Range(0, 25).Select(Function(c) CObj(If(c = 1, "СИП-2", If(c = 2, "3х35+1х54,6", If(c = 4, "480", ""))))).ToArray())
        Using f As New TELREVAN.Form2()
            f.Show()
            f.DataGridView8.RowCount = 1
            CType(f.DataGridView8(0, 0), DataGridViewComboBoxCell).Items.Add("СИП-2 3х35+1х54,6")
            f.DataGridView8(0, 0).Value = "СИП-2 3х35+1х54,6"
            f.GetType().GetMethod("DataGridView8_CellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.DataGridView8, New DataGridViewCellEventArgs(1, 0)})
            Dim karta = TELREVAN.My.MyProject.Forms.Информация1
            Assert.True(karta.Visible)
            Assert.Equal("480", karta.DataGridView1(1, 0).Value)
            karta.Close()
        End Using
    End Sub

    ' The specification's settings: the window opens wide enough for its tool strip, so
    ' "Сохранить", which writes the sections, categories and sort choices back, is not put away in
    ' the overflow.
    <Fact>
    Public Sub SpecificationSettingsShowSaveOnTheToolStrip()
        Using f As New TELREVAN.Form2(), okno As New TELREVAN.Form2_Настройки()
            okno.VID = 3
            okno.Show(f)
            Application.DoEvents()
            Assert.False(okno.ToolStripButton3.IsOnOverflow)
        End Using
    End Sub

    ' Final specification: "info" beside a wire of the line opens its catalogue card, named as
    ' the list names it, wire and maker ("СИП-2 3х35+1х54,6 НИЛЕД"): mass 480 kg/km.
    <Fact>
    Public Sub LineWireInfoOpensTheWireCard()
        Dim provoda As DataGridView = TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView5
        provoda.ColumnCount = 25
        provoda.Rows.Add(Enumerable.Range(0, 25).Select(Function(c) CObj(If(c = 1, "СИП-2", If(c = 2, "3х35+1х54,6", If(c = 4, "480", If(c = 7, "НИЛЕД", "")))))).ToArray())
        Using f As New TELREVAN.Form2()
            f.Show()
            f.DataGridView101.Rows.Add(True, "СИП-2 3х35+1х54,6", "316,6")
            f.DataGridView101(4, 0).Value = "НИЛЕД"
            f.DataGridView101.CurrentCell = f.DataGridView101(3, 0)
            f.GetType().GetMethod("DataGridView101_CellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.DataGridView101, New DataGridViewCellEventArgs(3, 0)})
            Dim karta = TELREVAN.My.MyProject.Forms.Информация1
            Assert.Equal("480", karta.DataGridView1(1, 0).Value)
            karta.Close()
        End Using
    End Sub

    ' Bill of works by sections ("Ведомость объёмов работ"): a pole's subscriber list counts
    ' each subscriber branch and the metering node, as the flat bill does (the list was read as
    ' one branch spec, so a bogus branch was counted and the two branches lost).
    <Fact>
    Public Sub BillBySectionsCountsSubscriberBranches()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.TextBox19.Text = "5" : f.SORTV2 = "1" : f.RAZDELV = "" : f.RAZDELVgot = ""
            f.DataGridView100.Rows.Add()
            f.DataGridView100(0, 0).Value = True
            f.DataGridView100(5, 0).Value = "Абоненты]*0*0*1*0*^1#2#0#0#1#N-1#1ф*a;1#VL1^1#2#0#0#1#N-1#1ф*a;1#VL1"
            Answering("", Sub() f.GetType().GetMethod("ToolStripButton51_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.ToolStripButton51, EventArgs.Empty}))
            Dim rows = Enumerable.Range(0, f.DataGridView33.RowCount).Select(Function(i) CStr(f.DataGridView33(1, i).Value) & "=" & CStr(f.DataGridView33(2, i).Value)).ToArray()
            Assert.Contains("Абонентское ответвление (1-фазное) - линия №1=2", rows)
            Assert.Contains("Установка узла учёта=1", rows)
        End Using
    End Sub

    ' General specification "Сортировка": a group closed by a section row (pink) at the end of
    ' the table is sorted without it; the section row's name was sorted in among the items.
    <Fact>
    Public Sub SortLeavesClosingSectionRowInPlace()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.VidSPEC = 1
            For Each name In {"Линейная арматура", "Я", "А", "Раздел"}
                f.DataGridView13.Rows.Add("", name)
            Next
            f.DataGridView13(1, 0).Style.BackColor = Drawing.Color.Yellow
            f.DataGridView13(1, 3).Style.BackColor = Drawing.Color.FromArgb(255, 192, 192)
            Answering("", Sub() f.GetType().GetMethod("ToolStripButton47_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.ToolStripButton47, EventArgs.Empty}))
            Assert.Equal({"Линейная арматура", "А", "Я", "Раздел"}, Enumerable.Range(0, 4).Select(Function(i) CStr(f.DataGridView13(1, i).Value)).ToArray())
        End Using
    End Sub

    ' The three final specifications (general, per pole, by pole type): "Нет" to "СФОРМИРОВАТЬ
    ' спецификацию?" keeps the one formed before; it was cleared first.
    <Fact>
    Public Sub DecliningToFormKeepsTheSpecification()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.DataGridView100.Rows.Add()
            f.DataGridView13.Rows.Add("1.1", "Зажим анкерный") : f.DataGridView130.Rows.Add("1.1", "Зажим анкерный")
            Dim pervaya = Function(g As DataGridView) If(g.RowCount > 0, CStr(g(1, 0).Value), "")
            For Each knopka In {f.ToolStripButton21, f.ToolStripButton33, f.ToolStripButton38}
                Answering("", Sub() knopka.PerformClick(), DialogResult.No)
                Assert.Equal({"Зажим анкерный", "Зажим анкерный"}, {pervaya(f.DataGridView13), pervaya(f.DataGridView130)})
            Next
        End Using
    End Sub

    ' Runs the action, answering its message boxes Yes and its save dialog with the file.
    ' General specification by sections with numbered headings: with the unnamed part of the
    ' section list moved below section "А", "А" takes 3 and the unnamed block 4 with its rows 4.1;
    ' the unnamed block took 3 again, so two blocks read 3.1.
    <Fact>
    Public Sub UnnamedBlockAfterASectionTakesTheNextNumber()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.PSORT1 = "0" : f.PSORT2 = "1" : f.PSORT3 = "0"
            f.PRAZDEL = "А^!Раздел отсутствует" : f.PRAZDELgot = "А^"
            f.DataGridView500.Rows.Add("1", "Кабельно-проводниковая продукция")
            Dim mater(1000, 11) As String, none(1000, 11) As String
            mater(0, 0) = "Лента" : mater(0, 3) = "м" : mater(0, 4) = "2" : mater(0, 10) = "А"
            mater(1, 0) = "Скрепа" : mater(1, 3) = "шт." : mater(1, 4) = "3" : mater(1, 10) = ""
            Dim nomer = 2
            f.PVIVOD100(nomer, none, 0, none, 0, none, 0, none, 0, mater, 2, none, 0, none, 0, none, 0, none, 0, none, 0)
            Dim numbers = Enumerable.Range(0, f.DataGridView500.RowCount).Select(Function(i) CStr(f.DataGridView500(0, i).Value)).ToArray()
            Assert.Equal({"1", "3", "3.1", "4", "4.1"}, numbers)
        End Using
    End Sub

    ' The wires of a line of older poles: a cable on two poles adds each pole's span at the
    ' drawing's scale (2 here: 100 and 100 give 100,0); the second added the first again divided by
    ' the scale.
    <Fact>
    Public Sub CableOnTwoPolesAddsBothSpansAtTheScale()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Dim dwg = Path.Combine(Path.GetTempPath(), "telrevan_cab_" & Guid.NewGuid().ToString("N") & ".dwg")
        Dim opora = Function(handle As String) "ENTITY" & vbTab & handle & vbTab & "AcDbBlockReference" & vbTab & "*Model_Space" & vbTab & "Layer=VL1" & vbTab & "Name=Блок_Опора_Нилед" & vbLf &
            String.Concat(Enumerable.Range(0, 21).Select(Function(i) vbTab & "ATTRIB" & vbTab & "A" & i & vbTab & If(i = 13, "АВБбШв 4х50*1", "") & vbTab & vbLf)) &
            String.Concat(Enumerable.Range(0, 24).Select(Function(i) vbTab & "DYNPROP" & vbTab & "P" & i & vbTab & If(i = 0, "100", If(i = 23, "1. Основной", "0")) & vbLf))
        File.WriteAllText(dwg, "TELREVAN CAD stand-in drawing" & vbLf & opora("A1") & opora("A2"))
        Dim doc = TELREVAN.Marshal2.GetActiveObject("AutoCAD.Application").Documents.Open(dwg)
        TELREVAN.My.MyProject.Forms.Form1.MASHTAB = 2
        Try
            Using f As New TELREVAN.Form2()
                f.Show()
                For Each handle In {"A1", "A2"}
                    Dim blok = doc.HandleToObject(handle)
                    f.Provod1(blok.GetAttributes, blok.GetDynamicBlockProperties, blok)
                Next
                Assert.Equal({"АВБбШв 4х50", "100,0"}, {CStr(f.DataGridView201(1, 0).Value), CStr(f.DataGridView201(2, 0).Value)})
            End Using
        Finally
            TELREVAN.My.MyProject.Forms.Form1.MASHTAB = 1
        End Try
    End Sub

    ' Per-pole specification: a quantity pasted or deleted in a row other than the current
    ' cell's gives that row its total, quantities times the pole counts of row 0 (2 × 5 = 10).
    <Fact>
    Public Sub QuantityChangedInAnotherRowTotalsThatRow()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.DataGridView500.Columns.Add("П1", "П1")
            f.DataGridView500.Rows.Add(3)
            f.DataGridView500(13, 0).Value = "5"
            f.DataGridView500.CurrentCell = f.DataGridView500(13, 1)
            f.DataGridView500(13, 2).Value = "2"
            Assert.Equal({Nothing, "10"}, {CStr(f.DataGridView500(5, 1).Value), CStr(f.DataGridView500(5, 2).Value)})
        End Using
    End Sub

    ' The general specification and the final one by sections with numbered headings
    ' (VIVOD1, VIVOD2): after section "А" (3, rows 3.1) the unnamed block takes 4 with its rows 4.1;
    ' it took 3 again, so two blocks read 3.1.
    <Fact>
    Public Sub SpecificationsNumberTheUnnamedBlockAfterASection()
        Using f As New TELREVAN.Form2()
            f.Show()
            f.SORT1 = "0" : f.SORT2 = "1" : f.SORT3 = "0"
            f.RAZDEL = "А^!Раздел отсутствует" : f.RAZDELgot = "А^"
            For Each grid In {f.DataGridView13, f.DataGridView130}
                grid.Rows.Add("1", "Кабельно-проводниковая продукция")
                Dim mater(1000, 13) As String, none(1000, 13) As String
                mater(0, 0) = "Лента" : mater(0, 3) = "м" : mater(0, 4) = "2" : mater(0, 10) = "А"
                mater(1, 0) = "Скрепа" : mater(1, 3) = "шт." : mater(1, 4) = "3" : mater(1, 10) = ""
                Dim nomer = 2
                If grid Is f.DataGridView13 Then
                    f.VIVOD1(nomer, none, 0, none, 0, none, 0, none, 0, mater, 2, none, 0, none, 0, none, 0, none, 0, none, 0, none, 0)
                Else
                    f.VIVOD2(nomer, none, 0, none, 0, none, 0, none, 0, mater, 2, none, 0, none, 0, none, 0, none, 0, none, 0, none, 0)
                End If
                Assert.Equal({"1", "3", "3.1", "4", "4.1"}, Enumerable.Range(0, grid.RowCount).Select(Function(i) CStr(grid(0, i).Value)).ToArray())
            Next
        End Using
    End Sub

    ' The line's wires (Provod2): a 2023 pole drawn as "(только опора)" lists its wire with no
    ' length; the next pole of that wire adds its 40 m, and the second wire of its list is listed too
    ' (the empty length hint threw, and the rest of the pole's wires were lost).
    <Fact>
    Public Sub WireFirstListedWithoutLengthTakesTheNextPolesLength()
        Dim file As String = Path.Combine(Path.GetTempPath(), "telrevan_pr_" & Guid.NewGuid().ToString("N") & ".dwg")
        IO.File.WriteAllText(file, "TELREVAN CAD stand-in drawing" & vbLf & "BLOCK" & vbTab & "Опора" & vbLf & vbTab & "DYNPROP" & vbTab & "P0" & vbTab & "40" & vbLf)
        Dim doc As Object = TELREVAN.Marshal.GetActiveObject("AutoCAD.Application").Documents.Open(file)
        IO.File.Delete(file)
        Dim pole As Object = doc.ModelSpace.InsertBlock(New Double() {0, 0, 0}, "Опора", 1, 1, 1, 0)
        Using f As New TELREVAN.Form2()
            f.Show()
            f.Provod2(pole, "", "СИП-2 3х35+1х54,6", "(только опора)", "ВЛИ 0,4кВ СИП", "", "", "")
            f.Provod2(pole, "", "СИП-2 3х35+1х54,6; СИП-4 2х16", "", "ВЛИ 0,4кВ СИП", "", "", "")
            Assert.Equal({"СИП-2 3х35+1х54,6", "СИП-4 2х16"}, f.DataGridView201.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
            Assert.Equal({"40,0", "40,0"}, {CStr(f.DataGridView201(2, 0).Value), f.DataGridView201(2, 0).ToolTipText})
        End Using
    End Sub

    ' Specification: a catalogue item listed under one name by two makers (Зажим анкерный by
    ' НИЛЕД, 4 pcs, and by ENSTO, 2 pcs) keeps a row for each maker with its own quantity; the
    ' second was summed into the first maker's row.
    <Fact>
    Public Sub SameNameFromTwoMakersKeepsTwoRows()
        Dim baza As DataGridView = TELREVAN.My.MyProject.Forms.Первоначальная_База.DataGridView2
        Dim tablica = TryCast(baza.DataSource, DataView)
        If tablica Is Nothing And baza.ColumnCount < 22 Then baza.ColumnCount = 22
        For Each zavod In {"НИЛЕД", "ENSTO"}
            Dim stroka = Enumerable.Range(0, 22).Select(Function(c) CObj(If(c = 1, "Зажим анкерный", If(c = 6, "Линейная арматура", If(c = 10, zavod, ""))))).ToArray()
            If tablica Is Nothing Then
                baza.Rows.Add(stroka)
            Else
                Dim r As DataRow = tablica.Table.NewRow
                For c = 1 To 21
                    r(c) = stroka(c)
                Next
                tablica.Table.Rows.Add(r)
            End If
        Next
        Dim arm(1000, 13) As String, prochee(1000, 13) As String, n As Integer, m As Integer
        Dim armr(1000, 13) As String, nr As Integer
        Using f As New TELREVAN.Form2()
            For Each el In {({"Зажим анкерный НИЛЕД", "4"}), ({"Зажим анкерный ENSTO", "2"})}
                f.Zapolnenie(el(0), el(1), prochee, m, arm, n, prochee, m, prochee, m, prochee, m, prochee, m, prochee, m, prochee, m, prochee, m, prochee, m, prochee, m)
                ' The specification by sections merges the same way.
                f.PZapolnenie1("1", el(0), el(1), prochee, m, armr, nr, prochee, m, prochee, m, prochee, m, prochee, m, prochee, m, prochee, m, prochee, m, prochee, m)
            Next
        End Using
        Assert.Equal({"НИЛЕД 4", "ENSTO 2"}, Enumerable.Range(0, n).Select(Function(i) arm(i, 2) & " " & arm(i, 4)).ToArray())
        Assert.Equal({"НИЛЕД 4", "ENSTO 2"}, Enumerable.Range(0, nr).Select(Function(i) armr(i, 2) & " " & armr(i, 4)).ToArray())
    End Sub

    Private Shared Sub Answering(file As String, action As Action, Optional otvet As DialogResult = DialogResult.Yes)
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                            If dialog.GetType().Name = "MessageBoxForm" Then
                                                dialog.DialogResult = otvet
                                            ElseIf dialog.Controls.OfType(Of Button).Any(Function(b) b.Text = "Save") Then
                                                dialog.Controls.OfType(Of ComboBox).First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                                            End If
                                        Next
                                    End Sub
            answer.Start()
            action()
        End Using
    End Sub
End Class
