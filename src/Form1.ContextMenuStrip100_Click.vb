' Restores a saved line definition into the form when an item of ContextMenuStrip100 is clicked.
' It reads a custom property of the active CAD drawing, picks the record whose name equals the
' clicked item's text, and spreads its "^"-separated fields over the combos, text boxes and wire
' grid. It also refills the shared arrays DLINAPROLET, MassivOpor and MAScolor and the flags
' BLOCK2023 and PRODOLZHIT. Support records are rebuilt by matching stored entries against rows of
' Первоначальная_База.DataGridView3, and the result ends in a call to VINOSKA100. Every failure is
' swallowed, and VLN is 1 during the load and back to 0 afterwards.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps run in a fixed order. Defaults are set first, then the CAD connection is checked,
    ''' then the record is found, then its fields are applied. A field that is absent or fails to
    ''' parse leaves the default or the earlier value in place.
    ''' </summary>
    Private Sub ContextMenuStrip100_Click(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip100.ItemClicked
        Try
            ' These resets give every control a known value, because later fields may be skipped
            ' when the record is short or a parse throws. ComboBox2 starts at index 2 while the
            ' other combos start at 0.
            ComboBox1.Text = Nothing
            ComboBox2.SelectedIndex = 2
            ComboBox7.SelectedIndex = 0
            ComboBox8.SelectedIndex = 0
            ComboBox21.SelectedIndex = 0
            ComboBox10.SelectedIndex = 0
            ComboBox11.SelectedIndex = 0

            ' Only these three ProgIDs are handled. With any other progIDstr, AcadApp and Activdoc
            ' keep whatever they already held. In each branch, failure to attach to a running
            ' instance ends the handler. A CAD busy with a command also ends it, but an exception
            ' from the state query itself is ignored.
            If progIDstr = "AutoCAD.Application" Then
                Try
                    ' Marshal.GetActiveObject looks the ProgID up in the running object table and
                    ' throws when no instance is registered, which leads to the Exit Sub below.
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                    ' Only the AutoCAD branch forces the application window visible.
                    AcadApp.Visible = True
                Catch
                    Exit Sub
                End Try
                Try
                    ' IsQuiescent returns False while the CAD is in the middle of a command, so
                    ' the drawing is not read at that moment.
                    If AcadApp.GetAcadState().IsQuiescent() = False Then Exit Sub
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' The NanoCAD branch uses the same late-bound pattern with no Visible call.
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                Catch
                    Exit Sub
                End Try
                Try
                    ' The NanoCAD object is queried through GetState rather than GetAcadState.
                    ' Because the call is late bound, the method name must match what that
                    ' application's COM object exposes.
                    If AcadApp.GetState().IsQuiescent() = False Then Exit Sub
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    ' The BricsCAD branch mirrors the AutoCAD one, except that it does not touch
                    ' Visible.
                    AcadApp = Marshal.GetActiveObject(progIDstr)
                    Activdoc = AcadApp.ActiveDocument
                Catch
                    Exit Sub
                End Try
                Try
                    If AcadApp.GetAcadState().IsQuiescent() = False Then Exit Sub
                Catch ex As Exception
                End Try
            End If

            Dim stroka1 As String = ""
            Dim stroka2 As String = ""
            ' The attached-lines tab and its grid are reset before parsing. Column 1 of
            ' DataGridView22 is shown again only if a support record with attached lines is found
            ' later.
            TabControl3.TabPages(1).Text = "Добавить"
            TabControl3.SelectedIndex = 0
            DataGridView22.RowCount = 0
            DataGridView22.Columns(1).Visible = False
            Try
                ' GetCustomByKey returns the property value through its second, ByRef argument. If
                ' the key is absent the call throws, and the outer Catch ends the load.
                Activdoc.SummaryInfo.GetCustomByKey("Построение_TALRIVIO", stroka1)
                ' Records are "$"-separated and field 1 of each holds the line name. If several
                ' records share the clicked name, the last one wins, because the loop never stops
                ' early.
                Dim mass As String() = stroka1.Split("$")
                For i As Integer = 0 To mass.Length - 1
                    Dim Massiv1 As String() = mass(i).Split("^")
                    ' A record with no "^" makes this index throw, and the outer Catch then ends
                    ' the load. That includes the empty record produced by a trailing "$".
                    If Massiv1(1) = e.ClickedItem.Text Then
                        stroka2 = mass(i)
                    End If
                Next
                ' No record matches the clicked text, so nothing is loaded.
                If stroka2 = "" Then Exit Sub
                Dim Massiv As String() = stroka2.Split("^")
                ' Fields 0 to 8 are read unconditionally below, so shorter records are rejected
                ' here. A tenth field is optional.
                If Massiv.Length < 9 Then Exit Sub
                Try
                    ' BLOCK2023 comes from the first "*" part of field 9: "0" gives 0 and anything
                    ' else gives 1. For example, "1*x" sets 1. A nine-field record always sets 0.
                    If Massiv.Length = 10 Then
                        Dim mass20 As String() = Massiv(9).Split("*")
                        If mass20(0) = "0" Then
                            BLOCK2023 = 0
                        Else
                            BLOCK2023 = 1
                        End If
                    Else
                        BLOCK2023 = 0
                    End If
                Catch ex As Exception
                End Try
                ' VLN stays 1 for the rest of the load. The Finally block resets it to 0 on every
                ' path, including each Exit Sub and each swallowed exception.
                VLN = 1

                ' Field 0 must already be an item of ComboBox1. Otherwise the load stops with
                ' ComboBox1 left cleared by the reset above.
                If ComboBox1.Items.Contains(Massiv(0)) Then
                    ComboBox1.Text = Massiv(0)
                Else
                    Exit Sub
                End If
                ' Field 1 (the line name) fills TextBox1 and field 3 fills ПрефОоры. Field 2 is
                ' not read by this handler.
                TextBox1.Text = Massiv(1)
                ПрефОоры.Text = Massiv(3)
                ' The loaded name is saved as the last used line immediately, before the remaining
                ' fields are parsed.
                My.Settings.ПоследняяЛиния = TextBox1.Text
                My.Settings.Save()
                ' kolvoprovod stays 0 unless field 4 uses the "x((" form. It is later compared
                ' with catalog wire counts when column 1 of DataGridView2 is visible.
                Dim kolvoprovod As Integer = 0

                Try
                    ' In the "x((" form, field 4 is split on "x". Part 1 without "((" goes to cell
                    ' 0 and part 0 without "((" goes to cell 1 of the first grid row. For example,
                    ' "4x((AB" gives cell 0 = "AB", cell 1 = "4" and kolvoprovod = 4. A value that
                    ' is not in the cell's item list leaves that cell unchanged.
                    If Massiv(4).Contains("x((") Then
                        Dim Massiv0 As String() = Massiv(4).Split("x")
                        Dim ComboBox1100 As DataGridViewComboBoxCell = CType(DataGridView2.Rows(0).Cells(0), DataGridViewComboBoxCell)
                        Dim ComboBox11001 As DataGridViewComboBoxCell = CType(DataGridView2.Rows(0).Cells(1), DataGridViewComboBoxCell)
                        If ComboBox1100.Items.Contains(Massiv0(1).Replace("((", "")) Then DataGridView2.Rows(0).Cells(0).Value = Massiv0(1).Replace("((", "")
                        If ComboBox11001.Items.Contains(Massiv0(0).Replace("((", "")) Then DataGridView2.Rows(0).Cells(1).Value = Massiv0(0).Replace("((", "")
                        ' The cell value is converted to Integer here. An empty or non-numeric
                        ' cell throws, which skips the selection clearing at the end of this
                        ' block.
                        kolvoprovod = DataGridView2.Rows(0).Cells(1).Value
                    Else
                        ' "*"-separated wire types, one per row. Missing rows are added as copies
                        ' of row 0, and rows beyond the stored count are removed.
                        Dim Massiv0 As String() = Massiv(4).Split("*")
                        ' Rows are added only while ComboBox1 has text. For example, "A*B*C" on a
                        ' one-row grid adds rows 1 and 2 and sets A, B and C where each is a
                        ' listed item. The tab caption shows the running row count.
                        For y As Integer = 0 To Massiv0.Length - 1
                            If y <> 0 Then
                                Try
                                    If ComboBox1.Text <> "" Then
                                        If DataGridView2.RowCount - 1 < y Then
                                            DataGridView2.Rows.AddCopy(0)
                                            TabControl3.TabPages(0).Text = "Провод/Кабель" & " (" & DataGridView2.Rows.Count & " шт.)"
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                            Dim ComboBox111 As DataGridViewComboBoxCell = CType(DataGridView2.Rows(y).Cells(0), DataGridViewComboBoxCell)

                            ' A stored type that is not among the cell's items is not written, so
                            ' that row keeps its current value.
                            If ComboBox111.Items.Contains(Massiv0(y)) Then DataGridView2.Rows(y).Cells(0).Value = Massiv0(y)
                        Next
                        ' If the grid holds more rows than stored types, it is trimmed from the
                        ' end. For example, five rows and "A*B" leave two.
                        Do While DataGridView2.RowCount > Massiv0.Length
                            DataGridView2.Rows.RemoveAt(DataGridView2.RowCount - 1)
                            TabControl3.TabPages(0).Text = "Провод/Кабель" & " (" & DataGridView2.Rows.Count & " шт.)"
                        Loop
                    End If

                    ' Clearing the selection and current cell leaves no cell highlighted after
                    ' rows have been added or removed.
                    DataGridView2.ClearSelection()
                    DataGridView2.CurrentCell = Nothing
                Catch ex As Exception
                End Try
                Try
                    'На какой опоре
                    Dim massNaOpore As String() = Massiv(5).Split("*")
                    ' Element 0 of field 5 picks ComboBox7 index 0 to 3. Any other value keeps the
                    ' reset index 0. With 15 elements, elements 1 to 14 fill DLINAPROLET(0) to
                    ' (13) one by one.
                    If massNaOpore.Length = 15 Then
                        If massNaOpore(0) = "0" Then ComboBox7.SelectedIndex = 0
                        If massNaOpore(0) = "1" Then ComboBox7.SelectedIndex = 1
                        If massNaOpore(0) = "2" Then ComboBox7.SelectedIndex = 2
                        If massNaOpore(0) = "3" Then ComboBox7.SelectedIndex = 3
                        Try
                            ' Assignments stop at the first one that throws, and later slots keep
                            ' their previous values.
                            DLINAPROLET(0) = massNaOpore(1)
                            DLINAPROLET(1) = massNaOpore(2)
                            DLINAPROLET(2) = massNaOpore(3)
                            DLINAPROLET(3) = massNaOpore(4)
                            DLINAPROLET(4) = massNaOpore(5)
                            DLINAPROLET(5) = massNaOpore(6)
                            DLINAPROLET(6) = massNaOpore(7)
                            DLINAPROLET(7) = massNaOpore(8)
                            DLINAPROLET(8) = massNaOpore(9)
                            DLINAPROLET(9) = massNaOpore(10)
                            DLINAPROLET(10) = massNaOpore(11)
                            DLINAPROLET(11) = massNaOpore(12)
                            DLINAPROLET(12) = massNaOpore(13)
                            DLINAPROLET(13) = massNaOpore(14)
                        Catch ex As Exception
                        End Try
                    Else
                        ' With a shorter field 5, the single value in element 1 is copied into
                        ' most slots, while slot 11 becomes 20 and slot 12 becomes 0. For example,
                        ' "2*35" selects index 2, sets slots 0 to 10 and 13 to 35, sets slot 11 to
                        ' 20 and slot 12 to 0.
                        If massNaOpore(0) = "0" Then ComboBox7.SelectedIndex = 0
                        If massNaOpore(0) = "1" Then ComboBox7.SelectedIndex = 1
                        If massNaOpore(0) = "2" Then ComboBox7.SelectedIndex = 2
                        If massNaOpore(0) = "3" Then ComboBox7.SelectedIndex = 3
                        Try
                            DLINAPROLET(0) = massNaOpore(1)
                            DLINAPROLET(1) = massNaOpore(1)
                            DLINAPROLET(2) = massNaOpore(1)
                            DLINAPROLET(3) = massNaOpore(1)
                            DLINAPROLET(4) = massNaOpore(1)
                            DLINAPROLET(5) = massNaOpore(1)
                            DLINAPROLET(6) = massNaOpore(1)
                            DLINAPROLET(7) = massNaOpore(1)
                            DLINAPROLET(8) = massNaOpore(1)
                            DLINAPROLET(9) = massNaOpore(1)
                            DLINAPROLET(10) = massNaOpore(1)
                            DLINAPROLET(11) = 20
                            DLINAPROLET(12) = 0
                            DLINAPROLET(13) = massNaOpore(1)
                        Catch ex As Exception
                        End Try
                    End If
                    ' A nonzero slot 13 is shown as "L=<value> м". When slot 13 is zero, slots 0
                    ' to 9 are checked: any zero gives the red "НЕ уст-о!", and otherwise the
                    ' caption is "Разные!".
                    If DLINAPROLET(13) = 0 Then
                        If DLINAPROLET(0) = 0 Or DLINAPROLET(1) = 0 Or DLINAPROLET(2) = 0 Or DLINAPROLET(3) = 0 Or DLINAPROLET(4) = 0 Or DLINAPROLET(5) = 0 Or DLINAPROLET(6) = 0 Or DLINAPROLET(7) = 0 Or DLINAPROLET(8) = 0 Or DLINAPROLET(9) = 0 Then
                            Button10.Text = "НЕ уст-о!"
                            Button10.ForeColor = Color.Red
                        Else
                            Button10.Text = "Разные!"
                            Button10.ForeColor = Color.Black
                        End If
                    Else
                        Button10.Text = "L=" & DLINAPROLET(13) & " м"
                        Button10.ForeColor = Color.Black
                    End If
                Catch ex As Exception
                End Try
                Try
                    'Массив линий с опорами
                    If Massiv(6) <> "" Then
                        Dim MassivO As String() = Massiv(6).Split("#")
                        'Первичная очистка материалов с опор
                        Try
                            МаркаОпоры.Items.Clear()

                            ' Rows 0 to 200 and columns 0 to 27 are cleared, so MassivOpor must
                            ' have at least 201 rows and 28 columns. Columns that a branch below
                            ' does not write therefore read as "".
                            For vv As Integer = 0 To 200
                                For yy As Integer = 0 To 27
                                    MassivOpor(vv, yy) = ""
                                Next
                            Next
                        Catch ex As Exception
                        End Try
                        ' Rows 0 to 3 of MassivOpor are reserved for the codes "ОП", "ОУП", "ОУА"
                        ' and "ОА". priv0 hands out rows 4, 5 and so on to any other code. priv1
                        ' lets only the first qualifying record fill DataGridView22.
                        Dim priv0 As Integer = 4
                        Dim priv1 As Integer = 0
                        ' Each catalog row is compared by its column 3 (the part before "+", if
                        ' any) with the wire count. The count is DataGridView2's row count when
                        ' column 1 is hidden, and kolvoprovod when it is visible. For example,
                        ' "3+1" matches a three-row grid.
                        For rowBase0 As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            Dim comparT0 As String = ""
                            If Not (Первоначальная_База.DataGridView3.Item(3, rowBase0).Value.ToString.Contains("+")) Then
                                comparT0 = Первоначальная_База.DataGridView3.Item(3, rowBase0).Value
                            Else
                                Dim massT0 As String() = Первоначальная_База.DataGridView3.Item(3, rowBase0).Value.ToString.Split("+")
                                comparT0 = massT0(0)
                            End If
                            If (comparT0 = CStr(DataGridView2.RowCount) And DataGridView2.Columns(1).Visible = False) Or (comparT0 = kolvoprovod And DataGridView2.Columns(1).Visible) Then
                                ' For each matching catalog row, the stored records are scanned. A
                                ' record that matches stops the scan for this catalog row only.
                                For rowMassiv As Integer = 0 To MassivO.Length - 1
                                    Dim MassivO0 As String() = MassivO(rowMassiv).Split("@")
                                    Try
                                        ' Only eight-field records with a non-empty field 6 can
                                        ' rebuild DataGridView22. "&" inside field 6 stands for
                                        ' "^" and separates the attached lines. The first "*" part
                                        ' of each entry becomes a row value.
                                        If MassivO0.Length = 8 Then
                                            If MassivO0(6) <> "" And priv1 = 0 Then
                                                MassivO0(6) = MassivO0(6).Replace("&", "^")
                                                Dim massOpLi0 As String() = MassivO0(6).Split("^")
                                                For rowmassOpLi As Integer = 0 To massOpLi0.Length - 1
                                                    Dim masschasti As String() = massOpLi0(rowmassOpLi).Split("*")
                                                    If rowmassOpLi = 0 Then
                                                        ' For the first entry, the grid is set to one row,
                                                        ' and each DataGridView5 row's columns 1 and 2
                                                        ' joined by a space are appended as choices of that
                                                        ' row's combo cell.
                                                        For rowBase200 As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                                            DataGridView22.RowCount = 1
                                                            Try
                                                                Dim ComboBox1001 As DataGridViewComboBoxCell = CType(DataGridView22.Rows(0).Cells(0), DataGridViewComboBoxCell)
                                                                ComboBox1001.Items.Add(Первоначальная_База.DataGridView5.Item(1, rowBase200).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, rowBase200).Value.ToString)
                                                            Catch ex As Exception
                                                            End Try
                                                        Next
                                                    Else
                                                        ' Later entries add copies of row 0, so every row
                                                        ' shares the combo-cell setup made for the first
                                                        ' one.
                                                        DataGridView22.Rows.AddCopy(0)
                                                    End If
                                                    Try
                                                        DataGridView22.Rows(rowmassOpLi).Cells(0).Value = (masschasti(0))
                                                    Catch ex As Exception
                                                    End Try
                                                Next
                                                ' The caption's plural form follows the count: 1
                                                ' gives "линия", 2 to 4 give "линии", and 5 or more
                                                ' give "линий". For example, 3 rows give "+ 3
                                                ' линии".
                                                If DataGridView22.Rows.Count = 0 Then TabControl3.TabPages(1).Text = "Добавить"
                                                If DataGridView22.Rows.Count = 1 Then TabControl3.TabPages(1).Text = "+ " & CStr(DataGridView22.Rows.Count) & " линия"
                                                If DataGridView22.Rows.Count > 1 And DataGridView22.Rows.Count < 5 Then TabControl3.TabPages(1).Text = "+ " & CStr(DataGridView22.Rows.Count) & " линии"
                                                If DataGridView22.Rows.Count > 4 Then TabControl3.TabPages(1).Text = "+ " & CStr(DataGridView22.Rows.Count) & " линий"
                                                ' Setting priv1 stops any later record from
                                                ' rebuilding DataGridView22 during this load.
                                                priv1 = 1
                                                DataGridView22.ClearSelection()
                                                DataGridView22.CurrentCell = Nothing
                                                DataGridView22.Columns(1).Visible = True
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' svobodniprovodniki becomes 0 when DataGridView2 is visible
                                    ' and any of its rows has an empty type. That choice decides
                                    ' the marking format written into column 6 below.
                                    Dim svobodniprovodniki As Integer = 1
                                    If DataGridView2.Visible = True Then
                                        For rowProvod As Integer = 0 To DataGridView2.RowCount - 1
                                            If DataGridView2.Item(0, rowProvod).Value = "" Then svobodniprovodniki = 0
                                        Next
                                    End If
                                    If MassivO0.Length = 8 Then
                                        ' An eight-field record matches when its field 0 equals
                                        ' catalog column 1 and its field 7 equals catalog column
                                        ' 11. The matched support's name is added to МаркаОпоры.
                                        If MassivO0(0) = Первоначальная_База.DataGridView3.Item(1, rowBase0).Value And Первоначальная_База.DataGridView3.Item(11, rowBase0).Value = MassivO0(7) Then
                                            МаркаОпоры.Items.Add(Первоначальная_База.DataGridView3.Item(1, rowBase0).Value)
                                            Dim rowmatpol0 As Integer = 100
                                            Dim rowmatpol As Integer = 0
                                            ' The MassivOpor row is taken from field 3. For
                                            ' example, "ОУА" gives row 2. Any other code, an empty
                                            ' one included, takes row priv0 (first 4, then 5, and
                                            ' so on).
                                            If MassivO0(3) = "ОП" Then rowmatpol0 = 0
                                            If MassivO0(3) = "ОУП" Then rowmatpol0 = 1
                                            If MassivO0(3) = "ОУА" Then rowmatpol0 = 2
                                            If MassivO0(3) = "ОА" Then rowmatpol0 = 3
                                            If rowmatpol0 <> 100 Then
                                                rowmatpol = rowmatpol0
                                            Else
                                                rowmatpol = priv0
                                                priv0 = priv0 + 1
                                            End If

                                            ' MassivOpor columns 0 to 4 come from catalog columns
                                            ' 1, 2, 3, 5 and 8. Column 14 holds the stored variant
                                            ' index (field 2), and columns 5 and 10 both start
                                            ' from field 1.
                                            MassivOpor(rowmatpol, 0) = Первоначальная_База.DataGridView3.Item(1, rowBase0).Value
                                            MassivOpor(rowmatpol, 1) = Первоначальная_База.DataGridView3.Item(2, rowBase0).Value
                                            MassivOpor(rowmatpol, 2) = Первоначальная_База.DataGridView3.Item(3, rowBase0).Value
                                            MassivOpor(rowmatpol, 3) = Первоначальная_База.DataGridView3.Item(5, rowBase0).Value
                                            MassivOpor(rowmatpol, 4) = Первоначальная_База.DataGridView3.Item(8, rowBase0).Value
                                            MassivOpor(rowmatpol, 14) = MassivO0(2)
                                            MassivOpor(rowmatpol, 5) = MassivO0(1)
                                            MassivOpor(rowmatpol, 10) = MassivO0(1)

                                            ' Catalog columns 12, 4 and 5 are each split on "^"
                                            ' into variant lists. Field 2 of the record is used as
                                            ' the index into the marking list.
                                            Dim NorObor0 As String() = Первоначальная_База.DataGridView3.Item(12, rowBase0).Value.ToString.Split("^")
                                            Dim MarNorObor0 As String() = Первоначальная_База.DataGridView3.Item(4, rowBase0).Value.ToString.Split("^")
                                            Dim KolNorObor0 As String() = Первоначальная_База.DataGridView3.Item(5, rowBase0).Value.ToString.Split("^")

                                            If svobodniprovodniki = 0 Then
                                                ' Like the branch below, an index that is out of
                                                ' range or not numeric falls back to element 0.
                                                Try
                                                    ' The chosen variant is split on "*": part 0 becomes
                                                    ' marcaOPOR and part 1 becomes zavodOPOR. With empty
                                                    ' wire types, column 6 is "<variant>*0*шт.". For
                                                    ' example, "M1*Z1" gives "M1*Z1*0*шт.". Columns 24
                                                    ' to 26 start as copies of column 6.
                                                    Dim MasssivMark300 As String() = MarNorObor0(MassivO0(2)).Split("*")
                                                    marcaOPOR = MasssivMark300(0)
                                                    zavodOPOR = MasssivMark300(1)
                                                    MassivOpor(rowmatpol, 6) = MarNorObor0(MassivO0(2)) & "*" & "0" & "*" & "шт."
                                                    MassivOpor(rowmatpol, 24) = MassivOpor(rowmatpol, 6)
                                                    MassivOpor(rowmatpol, 25) = MassivOpor(rowmatpol, 6)
                                                    MassivOpor(rowmatpol, 26) = MassivOpor(rowmatpol, 6)
                                                Catch ex As Exception
                                                    ' If variant 0 has no "*" either, this Catch throws
                                                    ' in turn. That leaves the whole field-6 block, so
                                                    ' PRODOLZHIT is not set.
                                                    Dim MasssivMark300 As String() = MarNorObor0(0).Split("*")
                                                    marcaOPOR = MasssivMark300(0)
                                                    zavodOPOR = MasssivMark300(1)
                                                    MassivOpor(rowmatpol, 6) = MarNorObor0(0) & "*" & "0" & "*" & "шт."
                                                    MassivOpor(rowmatpol, 24) = MassivOpor(rowmatpol, 6)
                                                    MassivOpor(rowmatpol, 25) = MassivOpor(rowmatpol, 6)
                                                    MassivOpor(rowmatpol, 26) = MassivOpor(rowmatpol, 6)
                                                End Try
                                            Else
                                                Try
                                                    Dim MasssivMark300 As String() = MarNorObor0(MassivO0(2)).Split("*")
                                                    marcaOPOR = MasssivMark300(0)
                                                    zavodOPOR = MasssivMark300(1)
                                                    ' When every wire row has a type, column 6 also
                                                    ' carries the first count and the first norm entry.
                                                    ' For example, "M1*Z1", "2" and "n" give
                                                    ' "M1*Z1*2*шт.*n".
                                                    MassivOpor(rowmatpol, 6) = MarNorObor0(MassivO0(2)) & "*" & KolNorObor0(0) & "*" & "шт." & "*" & NorObor0(0)
                                                    MassivOpor(rowmatpol, 24) = MassivOpor(rowmatpol, 6)
                                                    MassivOpor(rowmatpol, 25) = MassivOpor(rowmatpol, 6)
                                                    MassivOpor(rowmatpol, 26) = MassivOpor(rowmatpol, 6)
                                                Catch ex As Exception
                                                    Dim MasssivMark300 As String() = MarNorObor0(0).Split("*")
                                                    marcaOPOR = MasssivMark300(0)
                                                    zavodOPOR = MasssivMark300(1)
                                                    MassivOpor(rowmatpol, 6) = MarNorObor0(0) & "*" & KolNorObor0(0) & "*" & "шт." & "*" & NorObor0(0)
                                                    MassivOpor(rowmatpol, 24) = MassivOpor(rowmatpol, 6)
                                                    MassivOpor(rowmatpol, 25) = MassivOpor(rowmatpol, 6)
                                                    MassivOpor(rowmatpol, 26) = MassivOpor(rowmatpol, 6)
                                                End Try
                                            End If
                                            ' Column 8 applies + to catalog columns 16 and 24 as
                                            ' stored, so the result depends on those cells' value
                                            ' types.
                                            MassivOpor(rowmatpol, 7) = Первоначальная_База.DataGridView3.Item(15, rowBase0).Value
                                            MassivOpor(rowmatpol, 8) = Первоначальная_База.DataGridView3.Item(16, rowBase0).Value + Первоначальная_База.DataGridView3.Item(24, rowBase0).Value
                                            ' Fields 5 and 6 are stored with "&" turned back into
                                            ' "^". Field 4 goes to column 16.
                                            MassivOpor(rowmatpol, 9) = MassivO0(5).Replace("&", "^")
                                            MassivOpor(rowmatpol, 11) = Первоначальная_База.DataGridView3.Item(18, rowBase0).Value
                                            MassivOpor(rowmatpol, 12) = Первоначальная_База.DataGridView3.Item(19, rowBase0).Value
                                            MassivOpor(rowmatpol, 13) = MassivO0(6).Replace("&", "^")
                                            MassivOpor(rowmatpol, 16) = MassivO0(4)
                                            Try
                                                ' Column 17 always gets the full marking string,
                                                ' whatever svobodniprovodniki is, with the same
                                                ' fallback to variant 0.
                                                MassivOpor(rowmatpol, 17) = MarNorObor0(MassivO0(2)) & "*" & KolNorObor0(0) & "*" & "шт." & "*" & NorObor0(0)
                                            Catch ex As Exception
                                                MassivOpor(rowmatpol, 17) = MarNorObor0(0) & "*" & KolNorObor0(0) & "*" & "шт." & "*" & NorObor0(0)
                                            End Try
                                            Dim vstavka As Integer = 0
                                            Try
                                                Dim mass0005 As String() = NorObor0(0).Split("*")
                                                ' vstavka is (number of "*" parts in the first norm
                                                ' entry) / 3 + 1, rounded on assignment to Integer.
                                                ' For example, 6 parts give 3, 5 parts give 2.67 and
                                                ' round to 3, and 1 part gives 1.
                                                vstavka = mass0005.Length / 3 + 1
                                            Catch ex As Exception
                                            End Try
                                            MassivOpor(rowmatpol, 18) = Первоначальная_База.DataGridView3.Item(11, rowBase0).Value
                                            MassivOpor(rowmatpol, 19) = ""
                                            MassivOpor(rowmatpol, 20) = ""
                                            MassivOpor(rowmatpol, 21) = ""
                                            ' Columns 19 to 21 are set only when catalog column 12
                                            ' has exactly six "^" variants. Column 19 takes
                                            ' variant 4. Columns 20 and 21 take variant 5,
                                            ' prefixed with "*" when its part count differs from
                                            ' vstavka. For example, "a*b" with vstavka 3 becomes
                                            ' "*a*b".
                                            If NorObor0.Length = 6 Then
                                                MassivOpor(rowmatpol, 19) = NorObor0(4)
                                                If NorObor0(5) <> "" Then
                                                    Dim VidVstOporn As String() = NorObor0(5).Split("*")
                                                    If VidVstOporn.Length <> vstavka Then
                                                        MassivOpor(rowmatpol, 20) = "*" & NorObor0(5)
                                                        MassivOpor(rowmatpol, 21) = "*" & NorObor0(5)
                                                    Else
                                                        MassivOpor(rowmatpol, 20) = NorObor0(5)
                                                        MassivOpor(rowmatpol, 21) = NorObor0(5)
                                                    End If
                                                Else
                                                    MassivOpor(rowmatpol, 20) = ""
                                                    MassivOpor(rowmatpol, 21) = ""
                                                End If
                                            End If
                                            Try
                                                ' Column 22 becomes "0", "1" or "2" from catalog
                                                ' column 23. When that cell is null or empty, the
                                                ' code is derived from the name in column 2: "анкер"
                                                ' gives 1 and "концев" gives 2, with the latter
                                                ' winning if both appear. Any other value leaves "".
                                                If Первоначальная_База.DataGridView3.Item(23, rowBase0).Value IsNot DBNull.Value Then
                                                    If Первоначальная_База.DataGridView3.Item(23, rowBase0).Value = "" Then
                                                        MassivOpor(rowmatpol, 22) = "0"
                                                        If Первоначальная_База.DataGridView3.Item(2, rowBase0).Value.ToString.ToLower.Contains("анкер") Then MassivOpor(rowmatpol, 22) = "1"
                                                        If Первоначальная_База.DataGridView3.Item(2, rowBase0).Value.ToString.ToLower.Contains("концев") Then MassivOpor(rowmatpol, 22) = "2"
                                                    Else
                                                        If Первоначальная_База.DataGridView3.Item(23, rowBase0).Value = "0" Then MassivOpor(rowmatpol, 22) = "0"
                                                        If Первоначальная_База.DataGridView3.Item(23, rowBase0).Value = "1" Then MassivOpor(rowmatpol, 22) = "1"
                                                        If Первоначальная_База.DataGridView3.Item(23, rowBase0).Value = "2" Then MassivOpor(rowmatpol, 22) = "2"
                                                    End If
                                                Else
                                                    MassivOpor(rowmatpol, 22) = "0"
                                                    If Первоначальная_База.DataGridView3.Item(2, rowBase0).Value.ToString.ToLower.Contains("анкер") Then MassivOpor(rowmatpol, 22) = "1"
                                                    If Первоначальная_База.DataGridView3.Item(2, rowBase0).Value.ToString.ToLower.Contains("концев") Then MassivOpor(rowmatpol, 22) = "2"
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            Try
                                                ' Column 27 is copied only from a non-null,
                                                ' non-empty catalog column 22. Otherwise it stays ""
                                                ' from the clearing pass.
                                                If Первоначальная_База.DataGridView3.Item(22, rowBase0).Value IsNot DBNull.Value Then
                                                    If Первоначальная_База.DataGridView3.Item(22, rowBase0).Value <> "" Then
                                                        MassivOpor(rowmatpol, 27) = Первоначальная_База.DataGridView3.Item(22, rowBase0).Value
                                                    End If
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            ' The first matching record ends the scan for this
                                            ' catalog row, so duplicate records for the same
                                            ' support are ignored.
                                            Exit For
                                        End If
                                    Else
                                        ' A record that does not have eight fields is matched by
                                        ' field 0 only against catalog rows whose column 11 equals
                                        ' ComboBox1.Text. Fewer columns are filled in this case:
                                        ' marcaOPOR, zavodOPOR and columns 19 to 27 are left
                                        ' alone, and column 6 is "" when any wire type is empty.
                                        If Первоначальная_База.DataGridView3.Item(11, rowBase0).Value = ComboBox1.Text Then
                                            If MassivO0(0) = Первоначальная_База.DataGridView3.Item(1, rowBase0).Value And Первоначальная_База.DataGridView3.Item(11, rowBase0).Value = ComboBox1.Text Then
                                                МаркаОпоры.Items.Add(Первоначальная_База.DataGridView3.Item(1, rowBase0).Value)
                                                Dim rowmatpol0 As Integer = 100
                                                Dim rowmatpol As Integer = 0
                                                If MassivO0(3) = "ОП" Then rowmatpol0 = 0
                                                If MassivO0(3) = "ОУП" Then rowmatpol0 = 1
                                                If MassivO0(3) = "ОУА" Then rowmatpol0 = 2
                                                If MassivO0(3) = "ОА" Then rowmatpol0 = 3
                                                If rowmatpol0 <> 100 Then
                                                    rowmatpol = rowmatpol0
                                                Else
                                                    rowmatpol = priv0
                                                    priv0 = priv0 + 1
                                                End If

                                                MassivOpor(rowmatpol, 0) = Первоначальная_База.DataGridView3.Item(1, rowBase0).Value
                                                MassivOpor(rowmatpol, 1) = Первоначальная_База.DataGridView3.Item(2, rowBase0).Value
                                                MassivOpor(rowmatpol, 2) = Первоначальная_База.DataGridView3.Item(3, rowBase0).Value
                                                MassivOpor(rowmatpol, 3) = Первоначальная_База.DataGridView3.Item(5, rowBase0).Value
                                                MassivOpor(rowmatpol, 4) = Первоначальная_База.DataGridView3.Item(8, rowBase0).Value
                                                MassivOpor(rowmatpol, 14) = MassivO0(2)
                                                MassivOpor(rowmatpol, 5) = MassivO0(1)
                                                MassivOpor(rowmatpol, 10) = MassivO0(1)

                                                Dim NorObor0 As String() = Первоначальная_База.DataGridView3.Item(12, rowBase0).Value.ToString.Split("^")
                                                Dim MarNorObor0 As String() = Первоначальная_База.DataGridView3.Item(4, rowBase0).Value.ToString.Split("^")
                                                Dim KolNorObor0 As String() = Первоначальная_База.DataGridView3.Item(5, rowBase0).Value.ToString.Split("^")

                                                If svobodniprovodniki = 0 Then
                                                    MassivOpor(rowmatpol, 6) = ""
                                                Else
                                                    Try
                                                        MassivOpor(rowmatpol, 6) = MarNorObor0(MassivO0(2)) & "*" & KolNorObor0(0) & "*" & "шт." & "*" & NorObor0(0)
                                                    Catch ex As Exception
                                                        MassivOpor(rowmatpol, 6) = MarNorObor0(0) & "*" & KolNorObor0(0) & "*" & "шт." & "*" & NorObor0(0)
                                                    End Try

                                                End If
                                                MassivOpor(rowmatpol, 7) = Первоначальная_База.DataGridView3.Item(15, rowBase0).Value
                                                MassivOpor(rowmatpol, 8) = Первоначальная_База.DataGridView3.Item(16, rowBase0).Value + Первоначальная_База.DataGridView3.Item(24, rowBase0).Value
                                                MassivOpor(rowmatpol, 9) = MassivO0(5).Replace("&", "^")
                                                MassivOpor(rowmatpol, 11) = Первоначальная_База.DataGridView3.Item(18, rowBase0).Value
                                                MassivOpor(rowmatpol, 12) = Первоначальная_База.DataGridView3.Item(19, rowBase0).Value
                                                MassivOpor(rowmatpol, 13) = MassivO0(6).Replace("&", "^")
                                                MassivOpor(rowmatpol, 16) = MassivO0(4)
                                                Try
                                                    MassivOpor(rowmatpol, 17) = MarNorObor0(MassivO0(2)) & "*" & KolNorObor0(0) & "*" & "шт." & "*" & NorObor0(0)
                                                Catch ex As Exception
                                                    MassivOpor(rowmatpol, 17) = MarNorObor0(0) & "*" & KolNorObor0(0) & "*" & "шт." & "*" & NorObor0(0)
                                                End Try
                                                MassivOpor(rowmatpol, 18) = Первоначальная_База.DataGridView3.Item(11, rowBase0).Value
                                                Exit For
                                            End If
                                            ' This is reached on the last record only when no
                                            ' earlier record matched and the last record is not an
                                            ' eight-field one. The catalog row is then still
                                            ' stored at the next priv0 row with defaults: variant
                                            ' 0, column 14 = "0", columns 5 and 10 from catalog
                                            ' column 9, and columns 9 and 13 empty.
                                            If MassivO.Length - 1 = rowMassiv Then
                                                Dim rowmatpol As Integer = priv0
                                                priv0 = priv0 + 1
                                                MassivOpor(rowmatpol, 0) = Первоначальная_База.DataGridView3.Item(1, rowBase0).Value
                                                MassivOpor(rowmatpol, 1) = Первоначальная_База.DataGridView3.Item(2, rowBase0).Value
                                                MassivOpor(rowmatpol, 2) = Первоначальная_База.DataGridView3.Item(3, rowBase0).Value
                                                MassivOpor(rowmatpol, 3) = Первоначальная_База.DataGridView3.Item(5, rowBase0).Value
                                                MassivOpor(rowmatpol, 4) = Первоначальная_База.DataGridView3.Item(8, rowBase0).Value
                                                MassivOpor(rowmatpol, 14) = "0"
                                                MassivOpor(rowmatpol, 5) = Первоначальная_База.DataGridView3.Item(9, rowBase0).Value
                                                MassivOpor(rowmatpol, 10) = Первоначальная_База.DataGridView3.Item(9, rowBase0).Value

                                                Dim NorObor0 As String() = Первоначальная_База.DataGridView3.Item(12, rowBase0).Value.ToString.Split("^")
                                                Dim MarNorObor0 As String() = Первоначальная_База.DataGridView3.Item(4, rowBase0).Value.ToString.Split("^")
                                                Dim KolNorObor0 As String() = Первоначальная_База.DataGridView3.Item(5, rowBase0).Value.ToString.Split("^")
                                                If svobodniprovodniki = 0 Then
                                                    MassivOpor(rowmatpol, 6) = ""
                                                Else
                                                    MassivOpor(rowmatpol, 6) = MarNorObor0(0) & "*" & KolNorObor0(0) & "*" & "шт." & "*" & NorObor0(0)
                                                End If
                                                MassivOpor(rowmatpol, 7) = Первоначальная_База.DataGridView3.Item(15, rowBase0).Value
                                                MassivOpor(rowmatpol, 8) = Первоначальная_База.DataGridView3.Item(16, rowBase0).Value + Первоначальная_База.DataGridView3.Item(24, rowBase0).Value
                                                MassivOpor(rowmatpol, 9) = ""
                                                MassivOpor(rowmatpol, 11) = Первоначальная_База.DataGridView3.Item(18, rowBase0).Value
                                                MassivOpor(rowmatpol, 12) = Первоначальная_База.DataGridView3.Item(19, rowBase0).Value
                                                MassivOpor(rowmatpol, 13) = ""
                                                MassivOpor(rowmatpol, 16) = "0"
                                                MassivOpor(rowmatpol, 17) = MarNorObor0(0) & "*" & KolNorObor0(0) & "*" & "шт." & "*" & NorObor0(0)
                                                MassivOpor(rowmatpol, 18) = Первоначальная_База.DataGridView3.Item(11, rowBase0).Value
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        Next
                        ' The wire types are joined with ";" and the trailing separator is
                        ' dropped. For example, rows A, B and C give "A;B;C". OSNOPORIProvod is
                        ' called only with a non-empty list, and proverka20 is passed as "".
                        Dim proverka As String = ""
                        Dim proverka20 As String = ""
                        For rowProv As Integer = 0 To DataGridView2.RowCount - 1
                            proverka = proverka + DataGridView2.Item(0, rowProv).Value + ";"
                        Next
                        If proverka.EndsWith(";") Then proverka = proverka.Remove(proverka.Length - 1, 1)
                        Try
                            If proverka <> "" Then OSNOPORIProvod(proverka, proverka20)
                        Catch ex As Exception
                        End Try
                        ' PRODOLZHIT is set only when field 6 is non-empty and its whole block ran
                        ' without an exception.
                        PRODOLZHIT = 1
                    Else
                        МаркаОпоры.Items.Clear()
                        For vv As Integer = 0 To 200
                            For yy As Integer = 0 To 27
                                MassivOpor(vv, yy) = ""
                            Next
                        Next
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' If no support landed in reserved row 1 (column 0 empty), row 1's column 5 is
                    ' copied from row 0.
                    If MassivOpor(1, 0) = "" Then MassivOpor(1, 5) = MassivOpor(0, 5)
                Catch ex As Exception
                End Try
                Try
                    ' Field 7 needs at least five "*" elements. Element 0 sets CheckBox1 ("0"
                    ' unchecked, anything else checked), element 1 sets ComboBox10 (0 to 2),
                    ' element 2 sets ComboBox11 ("0" gives 0, anything else 1), and element 3
                    ' fills TextBox11.
                    Dim mass3 As String() = Massiv(7).Split("*")
                    'Дополнительные параметры
                    If mass3.Length >= 5 Then
                        If mass3(0) = "0" Then
                            CheckBox1.Checked = False
                        Else
                            CheckBox1.Checked = True
                        End If

                        If mass3(1) = "0" Then ComboBox10.SelectedIndex = 0
                        If mass3(1) = "1" Then ComboBox10.SelectedIndex = 1
                        If mass3(1) = "2" Then ComboBox10.SelectedIndex = 2
                        If mass3(2) = "0" Then
                            ComboBox11.SelectedIndex = 0
                        Else
                            ComboBox11.SelectedIndex = 1
                        End If
                        TextBox11.Text = mass3(3)
                        Try
                            ' Element 4 is one or two characters. The first selects ComboBox8. A
                            ' second character is the ComboBox21 index, and a single-character
                            ' value resets ComboBox21 to 0. For example, "12" gives ComboBox8 = 1
                            ' and ComboBox21 = 2. A non-digit second character throws after
                            ' ComboBox8 is already set.
                            If mass3(4).Length = 1 Then
                                If mass3(4) = "0" Then ComboBox8.SelectedIndex = 0
                                If mass3(4) = "1" Then ComboBox8.SelectedIndex = 1
                                If mass3(4) = "2" Then ComboBox8.SelectedIndex = 2
                                ComboBox21.SelectedIndex = 0
                            ElseIf mass3(4).Length = 2 Then 'Конфигурация линии
                                If mass3(4).Substring(0, 1) = "0" Then ComboBox8.SelectedIndex = 0
                                If mass3(4).Substring(0, 1) = "1" Then ComboBox8.SelectedIndex = 1
                                If mass3(4).Substring(0, 1) = "2" Then ComboBox8.SelectedIndex = 2
                                ComboBox21.SelectedIndex = CInt(mass3(4).Substring(1, 1))
                            End If
                        Catch ex As Exception
                        End Try
                        ' A sixth element restores ComboBox19 only when TabControl3 has exactly
                        ' three pages and the value is one of ComboBox19's items.
                        If mass3.Length = 6 Then
                            If TabControl3.TabPages.Count = 3 Then
                                If mass3(5) <> "" Then
                                    If ComboBox19.Items.Contains(mass3(5)) Then
                                        ComboBox19.Text = mass3(5)
                                    End If
                                End If
                            End If
                        End If

                    End If
                Catch ex As Exception
                End Try

                Try
                    ' A plain field 8 such as "1" only selects ComboBox2 and clears MAScolor(0 to
                    ' 3, 1). The "*" form also fills TextBox12 from element 1. Only with exactly
                    ' six elements are elements 2 to 5 copied into MAScolor(0 to 3, 1). With two
                    ' to five elements, MAScolor keeps its previous values.
                    Dim massSoedMuft As String() = Massiv(8).Split("*")
                    If massSoedMuft.Length = 1 Then
                        If Massiv(8) = "0" Then ComboBox2.SelectedIndex = 0
                        If Massiv(8) = "1" Then ComboBox2.SelectedIndex = 1
                        If Massiv(8) = "2" Then ComboBox2.SelectedIndex = 2
                        MAScolor(0, 1) = ""
                        MAScolor(1, 1) = ""
                        MAScolor(2, 1) = ""
                        MAScolor(3, 1) = ""
                    Else
                        If massSoedMuft(0) = "0" Then ComboBox2.SelectedIndex = 0
                        If massSoedMuft(0) = "1" Then ComboBox2.SelectedIndex = 1
                        If massSoedMuft(0) = "2" Then ComboBox2.SelectedIndex = 2
                        TextBox12.Text = massSoedMuft(1)
                        If massSoedMuft.Length = 6 Then
                            If massSoedMuft(2) = "" Then
                                MAScolor(0, 1) = ""
                            Else
                                MAScolor(0, 1) = massSoedMuft(2)
                            End If
                            If massSoedMuft(3) = "" Then
                                MAScolor(1, 1) = ""
                            Else
                                MAScolor(1, 1) = massSoedMuft(3)
                            End If
                            If massSoedMuft(4) = "" Then
                                MAScolor(2, 1) = ""
                            Else
                                MAScolor(2, 1) = massSoedMuft(4)
                            End If
                            If massSoedMuft(5) = "" Then
                                MAScolor(3, 1) = ""
                            Else
                                MAScolor(3, 1) = massSoedMuft(5)
                            End If
                        End If
                    End If
                    ' ComboBox20 is reset to its first item on every load that gets this far
                    ' without an exception in field 8.
                    ComboBox20.Text = Nothing
                    ComboBox20.SelectedIndex = 0

                Catch ex As Exception
                End Try
                Try
                    Dim vvodLinUM As Integer = 0
                    ' VINOSKA100 gets the wire grid, the current ComboBox1 text and a flag that is
                    ' 1 when column 1 of DataGridView2 is visible. A failure there is swallowed,
                    ' so the toast still appears.
                    If DataGridView2.Columns(1).Visible = True Then vvodLinUM = 1
                    VINOSKA100(DataGridView2, ComboBox1.Text, vvodLinUM)
                Catch ex As Exception
                End Try
                Try
                    ' Random.Next returns the lower bound when both bounds are equal, so the toast
                    ' always gets 2000 and a height of 100.
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Параметры линии загружены!!!")
                    toast.Height = rng.Next(100, 100) 'Высота уведомления
                    toast.Show()
                Catch ex As Exception
                End Try
            Catch ex As Exception
                ' Any exception not caught closer ends the load silently. Fields already applied
                ' stay applied.
                Exit Sub
            End Try
        Catch ex As Exception

        Finally
            ' VLN is cleared here so it never stays 1 after the handler returns, however the
            ' handler ends.
            VLN = 0
        End Try
    End Sub

End Class
