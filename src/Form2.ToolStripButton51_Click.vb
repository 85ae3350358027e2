' Builds a bill of work quantities in DataGridView33 from the ticked rows of the calculation grids
' whose name cell is not yellow. It runs only after checking that a calculation exists, that the
' margin in TextBox19 is numeric and that the user confirms. A cable section comes first: it is
' drawn from DataGridView101, checked against the base grid on Первоначальная_База, and its
' lengths get the margin and are merged by name. Wire, branch and extra-equipment lists are then
' parsed out of delimited strings in DataGridView100, gathered by name in the scratch grid
' DataGridView23, optionally sorted, and copied into the bill under coloured header rows. SORTV2
' chooses between one flat wire list and one wire list per section named in RAZDELV, and the
' counter j carries item numbers across all sections.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs top to bottom in one pass. Every list reuses DataGridView23, so each list must clear it
    ''' before filling, and its rows must be copied into the bill before the next clear. Rows are
    ''' appended to DataGridView33 in the order they are printed, so the order of the blocks below
    ''' is the order of the sections in the bill.
    ''' </summary>
    Private Sub ToolStripButton51_Click(sender As Object, e As EventArgs) Handles ToolStripButton51.Click
        ' The outer Try ends the handler without any message when an exception escapes the inner
        ' blocks.
        Try
            ' j is the top-level item number for the whole bill. Cable rows are numbered "1.1",
            ' "1.2" and so on from j and j1. After the cable section j becomes 2, and later
            ' sections keep counting up from there.
            Dim j As Integer = 1


            ' An empty DataGridView100 means no calculation has run, so nothing is built and the
            ' bill already on screen stays as it is.
            If DataGridView100.RowCount = 0 Then
                MsgBox("Выполните расчет!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            ' IsNumeric uses the current culture, as does the later conversion of TextBox19.Text
            ' in the margin formulas, so both read the text the same way. Every cable quantity
            ' relies on this check having passed.
            If Not IsNumeric(TextBox19.Text) Then
                MsgBox("Неверное значение запаса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            Dim msg As String    ' Declare variables.
            Dim Style As MsgBoxStyle
            Dim Title As String
            Dim Response As MsgBoxResult
            'Формат вывода сообщения.
            msg = "Вы уверены, что хотите СФОРМИРОВАТЬ ведомость объёмов работ!!!"    ' Define message.
            Style = MsgBoxStyle.YesNoCancel   ' Define buttons.
            Title = "Сообщение"    ' Define title.
            ' Display message.
            Response = MsgBox(msg, Style + +32 + TopMostMsg, Title)

            ' With YesNoCancel, only Yes, No or Cancel can come back, and closing the box returns
            ' Cancel. In practice, only Yes goes on to build the bill.
            If Response = vbNo Then    ' User chose No.
                Exit Sub
            ElseIf Response = vbCancel Then    ' User chose Cancel.
                Exit Sub
            ElseIf Response = vbAbort Then    ' User chose Abort.
                Exit Sub
            ElseIf Response = vbIgnore Then    ' User chose Ignore.
                Exit Sub
            End If

            Try
                ' Output is cleared and hidden only after the checks and the prompt above, so a
                ' missing calculation or a declined prompt keeps the previous bill.
                DataGridView33.Rows.Clear()
                ' The bill grid and toolbar buttons 49 and 50 stay hidden until the final block
                ' shows them. A build that stops on the error message therefore leaves them
                ' hidden.
                DataGridView33.Visible = False
                ToolStripButton49.Visible = False
                ToolStripSeparator30.Visible = False
                ToolStripButton50.Visible = False
            Catch ex As Exception
            End Try


            'Кабель

            Try
                ' j1 numbers the cable lines inside the first section. It grows only when a new
                ' line is appended, not when a length is merged into an existing line.
                Dim j1 As Integer = 1
                Try
                    ' The header row is added before any cable line. The later search over
                    ' DataGridView33 therefore always has at least one row to visit, and its
                    ' last-row test can fire even before any cable has been listed.
                    DataGridView33.Rows.Add()

                    DataGridView33.Item(0, DataGridView33.Rows.Count - 1).Value = "1"
                    DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Value = "Прокладка провода/кабеля:"
                    '
                    For c = 0 To DataGridView33.ColumnCount - 1
                        ' FromArgb(255, 192, 192) is the colour given to every header row this
                        ' method writes; item rows keep the grid's default colour.
                        DataGridView33.Item(c, DataGridView33.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                    Next
                    DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                Catch ex As Exception
                End Try


                ' Each ticked DataGridView101 row whose name cell is not yellow is one cable
                ' length. Column 1 holds the name and column 2 the length in metres.
                For i = 0 To DataGridView101.Rows.Count - 1
                    If DataGridView101.Item(1, i).Style.BackColor <> Color.Yellow And DataGridView101.Item(0, i).Value = True Then

                        Try
                            ' When the base grid has no rows, this loop never runs, so no cable
                            ' line is produced even for ticked rows. Otherwise, the ElseIf on the
                            ' last base row catches a cable that matched no base row.
                            For i2 = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                ' A cable row matches a base row when base columns 1 and 2, joined
                                ' by a space, equal its name and base column 7 equals its column
                                ' 4. Only the first matching base row is used, because of the Exit
                                ' For below. A Nothing cell in those base columns reads as an empty
                                ' string.
                                If Convert.ToString(Первоначальная_База.DataGridView5.Item(1, i2).Value) + " " + Convert.ToString(Первоначальная_База.DataGridView5.Item(2, i2).Value) = DataGridView101.Item(1, i).Value And Convert.ToString(Первоначальная_База.DataGridView5.Item(7, i2).Value) = DataGridView101.Item(4, i).Value Then
                                    ' The upper bound is read once when the loop starts, so a row
                                    ' appended in the ElseIf below is not visited again. The
                                    ' search either merges into the first bill row with the same
                                    ' name or appends once on reaching the last original row.
                                    For i3 = 0 To DataGridView33.Rows.Count - 1
                                        If DataGridView33.Item(1, i3).Value = DataGridView101.Item(1, i).Value Then
                                            ' A length that CDbl cannot read is swallowed here.
                                            ' The existing line then keeps its old total, and the
                                            ' rest of the bill is still built.
                                            Try
                                                ' The margin is applied to each addition, and the
                                                ' total is rounded to whole metres every time. With
                                                ' 120 m and 80 m at 5 %, the cell holds 126 and then
                                                ' 126 + 84 = 210. A non-numeric margin is rejected
                                                ' before the bill is built.
                                                DataGridView33.Item(2, i3).Value = Format(CDbl(DataGridView33.Item(2, i3).Value) + CDbl(DataGridView101.Item(2, i).Value) * (1 + TextBox19.Text / 100), "0")
                                            Catch ex As Exception
                                            End Try

                                            ' This leaves only the search over bill rows. The Exit
                                            ' For after that loop then ends the base search for
                                            ' this cable.
                                            Exit For
                                        ElseIf i3 = DataGridView33.Rows.Count - 1 Then
                                            DataGridView33.Rows.Add()
                                            ' The number is built from j and j1, for example "1.3"
                                            ' for the third distinct cable while j is still 1.
                                            DataGridView33.Item(0, DataGridView33.Rows.Count - 1).Value = j.ToString + "." + j1.ToString
                                            DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Value = DataGridView101.Item(1, i).Value
                                            DataGridView33.Item(3, DataGridView33.Rows.Count - 1).Value = "м"
                                            ' If the length cannot be parsed, the new line keeps
                                            ' an empty quantity cell but still takes a number, and
                                            ' j1 still advances.
                                            Try
                                                ' A new line holds the length times (1 + margin /
                                                ' 100), rounded to a whole number. For example, 120
                                                ' m at 5 % gives "126". A non-numeric margin is
                                                ' rejected before the bill is built.
                                                DataGridView33.Item(2, DataGridView33.Rows.Count - 1).Value = Format(CDbl(DataGridView101.Item(2, i).Value) * (1 + TextBox19.Text / 100), "0")
                                            Catch ex As Exception
                                            End Try

                                            ' Column 4 is left blank on every item row this method
                                            ' writes.
                                            DataGridView33.Item(4, DataGridView33.Rows.Count - 1).Value = ""

                                            j1 = j1 + 1
                                        End If
                                    Next
                                    ' Stops the base search at the first matching base row, so a
                                    ' ticked cable row is counted once even if later base rows
                                    ' would also match.
                                    Exit For


                                ElseIf i2 = Первоначальная_База.DataGridView5.Rows.Count - 1 Then
                                    ' A cable not in the base gets the same merging by name.
                                    Dim i3 As Integer = 0
                                    ' AndAlso stops the test once i3 reaches the row count, so the
                                    ' name cell is never read past the last row. i3 ends either at
                                    ' the matching row or at the count.
                                    Do While i3 < DataGridView33.Rows.Count AndAlso DataGridView33.Item(1, i3).Value <> DataGridView101.Item(1, i).Value
                                        i3 += 1
                                    Loop
                                    ' A found line takes the new length with margin added. The
                                    ' Exit For then leaves the base loop, which is already on its
                                    ' last row.
                                    If i3 < DataGridView33.Rows.Count Then
                                        Try
                                            DataGridView33.Item(2, i3).Value = Format(CDbl(DataGridView33.Item(2, i3).Value) + CDbl(DataGridView101.Item(2, i).Value) * (1 + TextBox19.Text / 100), "0")
                                        Catch ex As Exception
                                        End Try
                                        Exit For
                                    End If
                                    ' With no line of that name, a new one is appended with the
                                    ' same numbering, unit "м", quantity formula and j1 step as in
                                    ' the base-matched branch.
                                    DataGridView33.Rows.Add()
                                    ' Unlike the base-matched branch, this branch gives the name
                                    ' cell of the new line an explicit white background.
                                    DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Style.BackColor = Color.White

                                    DataGridView33.Item(0, DataGridView33.Rows.Count - 1).Value = j.ToString + "." + j1.ToString
                                    DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Value = DataGridView101.Item(1, i).Value
                                    DataGridView33.Item(3, DataGridView33.Rows.Count - 1).Value = "м"
                                    Try
                                        DataGridView33.Item(2, DataGridView33.Rows.Count - 1).Value = Format(CDbl(DataGridView101.Item(2, i).Value) * (1 + TextBox19.Text / 100), "0")
                                    Catch ex As Exception
                                    End Try
                                    DataGridView33.Item(4, DataGridView33.Rows.Count - 1).Value = ""
                                    j1 = j1 + 1

                                End If
                            Next
                        Catch ex As Exception
                        End Try

                    End If
                Next

                ' Moves the top-level number past the cable section, so the lists that follow
                ' start counting at 2.
                j = j + 1

            Catch

            End Try
            'Кабель
            Try
                ' RAZDELV and RAZDELVgot are split on "^" into parallel arrays. Entry ind of
                ' VAR_Razdel is the section name matched against the data, and entry ind of
                ' VAR_Razdelgot is the text written on that section's header row.
                Dim VAR_Razdel() As String = RAZDELV.Split(CChar("^"))
                Dim VAR_Razdelgot() As String = RAZDELVgot.Split(CChar("^"))


                ' With SORTV2 = "0", the wire list is built once over all rows; any other value
                ' builds it once per section in VAR_Razdel. In both modes, the branch and
                ' equipment lists are built once for the whole bill.
                If SORTV2 = "0" Then

                    ' DataGridView23 serves as an accumulator. Column 1 holds a name, column 2 a
                    ' running quantity and column 3 a unit, with one row per distinct name.
                    DataGridView23.Rows.Clear()
                    'Провод:


                    For i = 0 To DataGridView100.Rows.Count - 1

                        If DataGridView100.Item(1, i).Style.BackColor <> Color.Yellow And DataGridView100.Item(0, i).Value = True Then
                            ' Column 13 holds records of four "*"-separated fields: name,
                            ' quantity, unit, and a section name that only the grouped mode reads.
                            ' Both "" and "0" mean the row has none.
                            If DataGridView100.Item(13, i).Value <> "" And DataGridView100.Item(13, i).Value <> "0" Then
                                Dim split1() As String = DataGridView100.Item(13, i).Value.ToString.Split(CChar("*"))

                                ' "/" is floating division, so the bound can be fractional and a
                                ' partial trailing record is dropped. For example, 8 fields give 8
                                ' / 4 - 1 = 1 and records 0 and 1, while 7 fields give 0.75 and
                                ' only record 0.
                                For i1 = 0 To split1.Length / 4 - 1
                                    Dim finder1 As Integer = 0
                                    ' Linear search by name: the first equal name in column 1
                                    ' takes the sum, and finder1 records that a row was found.
                                    For i3 = 0 To DataGridView23.RowCount - 1
                                        If DataGridView23.Item(1, i3).Value = split1(i1 * 4) Then
                                            ' CDbl and CStr follow the current culture, so
                                            ' quantities in the source strings must use its
                                            ' decimal separator. A value that fails to parse in
                                            ' column 13 is caught only by the handler around the
                                            ' whole grouping block. The remaining lists are then
                                            ' not built, and an error is shown instead of the
                                            ' table.
                                            DataGridView23.Item(2, i3).Value = CStr(CDbl(DataGridView23.Item(2, i3).Value) + CDbl(split1(i1 * 4 + 1)))
                                            finder1 = 1
                                            Exit For
                                        End If
                                    Next
                                    ' A new name keeps its quantity text exactly as given. Only
                                    ' when a second record of the same name arrives is it replaced
                                    ' by the parsed sum, so "2" then "3" gives "5".
                                    If finder1 = 0 Then
                                        DataGridView23.Rows.Add()
                                        DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = split1(i1 * 4)
                                        DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = split1(i1 * 4 + 1)
                                        DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = split1(i1 * 4 + 2)
                                    End If
                                Next
                            End If

                            Try
                                ' Column 7 holds "^"-separated entries. Here, only entries
                                ' containing "#" add wires, and the part after the "#" holds
                                ' name*quantity*unit triples. A failure in this part is swallowed
                                ' for this row only.
                                Dim split2str As String = DataGridView100.Item(7, i).Value
                                If split2str <> "0" And split2str <> "" Then
                                    Dim split2() As String = split2str.ToString.Split(CChar("^"))


                                    For i2 = 0 To split2.Length - 1
                                        ' An entry with no "#" adds nothing to the wire list, but
                                        ' the equipment list further down still counts it.
                                        If split2(i2).Contains("#") Then
                                            Dim split3() As String = split2(i2).Split(CChar("#"))
                                            'dostavka(0)
                                            'rekvizit(1)
                                            If split3(1) <> "" Then
                                                Dim split4() As String = split3(1).Split(CChar("*"))

                                                ' The same fractional-bound rule as for column 13
                                                ' applies, with three fields per record: 6 fields
                                                ' give records 0 and 1, while 5 fields give only
                                                ' record 0.
                                                For i1 = 0 To split4.Length / 3 - 1
                                                    Dim finder1 As Integer = 0
                                                    ' This merges into the same accumulator as the
                                                    ' column 13 records, so a wire named in both places
                                                    ' becomes a single line with the summed quantity.
                                                    For i3 = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23.Item(1, i3).Value = split4(i1 * 3) Then
                                                            DataGridView23.Item(2, i3).Value = CStr(CDbl(DataGridView23.Item(2, i3).Value) + CDbl(split4(i1 * 3 + 1)))
                                                            finder1 = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If finder1 = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = split4(i1 * 3)
                                                        DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = split4(i1 * 3 + 1)
                                                        DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = split4(i1 * 3 + 2)
                                                    End If
                                                Next

                                            End If
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                        End If

                    Next
                    ' SORTV1 = "1" sorts the scratch rows by name before numbering, so the item
                    ' numbers follow the sorted order. The names are strings, so the order is
                    ' textual.
                    If SORTV1 = "1" Then
                        DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                    End If
                    ' In this mode, the wire list gets a coloured header with an empty number and
                    ' an empty title, and only when at least one wire was gathered.
                    If DataGridView23.RowCount > 0 Then
                        Try
                            DataGridView33.Rows.Add()
                            DataGridView33.Item(0, DataGridView33.Rows.Count - 1).Value = ""
                            DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Value = ""
                            '
                            For c2 = 0 To DataGridView33.ColumnCount - 1
                                DataGridView33.Item(c2, DataGridView33.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Catch ex As Exception
                        End Try

                        ' Each scratch row becomes one bill row with a plain number j. With j = 2
                        ' and three wires, the numbers are 2, 3 and 4, and j ends at 5.
                        For i = 0 To DataGridView23.RowCount - 1
                            DataGridView33.Rows.Add()
                            DataGridView33.Item(0, DataGridView33.RowCount - 1).Value = j.ToString
                            DataGridView33.Item(1, DataGridView33.RowCount - 1).Value = DataGridView23.Item(1, i).Value
                            DataGridView33.Item(2, DataGridView33.RowCount - 1).Value = DataGridView23.Item(2, i).Value
                            DataGridView33.Item(3, DataGridView33.RowCount - 1).Value = DataGridView23.Item(3, i).Value
                            DataGridView33.Item(4, DataGridView33.RowCount - 1).Value = ""

                            j = j + 1
                        Next

                    End If

                    ' Clearing here keeps wire names and quantities out of the branch list that
                    ' follows.
                    DataGridView23.Rows.Clear()
                    'Ответвление-1:

                    Try
                        ' The whole row loop and the sort sit inside one Try. An exception on any
                        ' row therefore ends the gathering for the remaining rows and skips the
                        ' sort, yet whatever was gathered is still copied into the bill below.
                        For i = 0 To DataGridView100.Rows.Count - 1

                            If DataGridView100.Item(1, i).Style.BackColor <> Color.Yellow And DataGridView100.Item(0, i).Value = True Then
                                ' A column 5 value starting with "Абоненты]*" is a "^"-separated
                                ' list. Its first entry is read only by the equipment list, and
                                ' each later entry is one branch described by its field 6.
                                If DataGridView100.Item(5, i).Value.StartsWith("Абоненты]*") = True Then
                                    Dim split4() As String = DataGridView100.Item(5, i).Value.ToString.Split(CChar("^"))
                                    For i4 = 0 To split4.Length - 1
                                        If i4 = 0 Then
                                            Continue For
                                        End If
                                        ' The entry is split on "#", and field 6 is then split on
                                        ' "*". Its first part picks the label, and its second
                                        ' part, split on ";", supplies the line number in element
                                        ' 1.
                                        Dim split5 As String() = split4(i4).Split(CChar("#"))
                                        '0-x,1-y,2-mont,3-sigma,4-count,5-opor,6-ot,7-линия
                                        Dim ot_part1 As String = ""
                                        Try
                                            ' An entry with fewer than seven "#" fields throws
                                            ' here and is skipped without being counted.
                                            Dim podsplit4() As String = split5(6).Split(CChar("*"))
                                            ' Codes other than "1ф", "3ф" and "3м" leave the label
                                            ' empty. Such a branch is then counted under " - линия
                                            ' №" plus its line number alone.
                                            If podsplit4(0) = "1ф" Then
                                                ot_part1 = "Абонентское ответвление (1-фазное)"
                                            End If
                                            If podsplit4(0) = "3ф" Then
                                                ot_part1 = "Абонентское ответвление (3-фазное)"
                                            End If
                                            If podsplit4(0) = "3м" Then
                                                ot_part1 = "Магистральное ответвление"
                                            End If
                                            ' If no line number can be read, the label is kept
                                            ' without the suffix. The same branch type with and
                                            ' without a line number therefore forms two separate
                                            ' rows.
                                            Try
                                                Dim otpodsplit() As String = podsplit4(1).Split(CChar(";"))
                                                ot_part1 = ot_part1 + " - линия №" + otpodsplit(1)
                                            Catch ex As Exception
                                            End Try
                                            Dim finder1 As Integer = 0
                                            For i3 = 0 To DataGridView23.RowCount - 1
                                                If DataGridView23.Item(1, i3).Value = ot_part1 Then
                                                    ' Each further branch with this label adds one to
                                                    ' its count, which is stored as text again through
                                                    ' CStr.
                                                    DataGridView23.Item(2, i3).Value = CStr(CDbl(DataGridView23.Item(2, i3).Value) + 1)
                                                    finder1 = 1
                                                    Exit For
                                                End If
                                            Next
                                            If finder1 = 0 Then
                                                DataGridView23.Rows.Add()
                                                DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = ot_part1
                                                ' A first occurrence starts at "1" with unit
                                                ' "компл.". The same label on later entries or rows
                                                ' only raises this count.
                                                DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = "1"
                                                DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    Next
                                Else
                                    ' Without the subscriber prefix, column 5 holds a single spec
                                    ' of the form code*rest, where "" or "0" means none. The code
                                    ' and line number are read as in the list case, and the row
                                    ' counts as one branch.
                                    If DataGridView100.Item(5, i).Value <> "" And DataGridView100.Item(5, i).Value <> "0" Then
                                        Dim ot_part1 As String = ""
                                        ' Split always yields at least one element, so reading
                                        ' podsplit4(0) cannot go out of range. If there is no
                                        ' second part, only the line-number suffix is dropped,
                                        ' through the Try below.
                                        Dim podsplit4() As String = DataGridView100.Item(5, i).Value.ToString.Split(CChar("*"))
                                        If podsplit4(0) = "1ф" Then
                                            ot_part1 = "Абонентское ответвление (1-фазное)"
                                        End If
                                        If podsplit4(0) = "3ф" Then
                                            ot_part1 = "Абонентское ответвление (3-фазное)"
                                        End If
                                        If podsplit4(0) = "3м" Then
                                            ot_part1 = "Магистральное ответвление"
                                        End If
                                        Try
                                            Dim otpodsplit() As String = podsplit4(1).Split(CChar(";"))
                                            ot_part1 = ot_part1 + " - линия №" + otpodsplit(1)
                                        Catch ex As Exception
                                        End Try
                                        Dim finder1 As Integer = 0
                                        For i3 = 0 To DataGridView23.RowCount - 1
                                            If DataGridView23.Item(1, i3).Value = ot_part1 Then
                                                DataGridView23.Item(2, i3).Value = CStr(CDbl(DataGridView23.Item(2, i3).Value) + 1)
                                                finder1 = 1
                                                Exit For
                                            End If
                                        Next
                                        If finder1 = 0 Then
                                            DataGridView23.Rows.Add()
                                            DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = ot_part1
                                            DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = "1"
                                            DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                        End If
                                    End If

                                End If

                            End If

                        Next
                        If SORTV1 = "1" Then
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                    Catch ex As Exception
                    End Try

                    ' In this mode, the branch header has no number, and the branches are numbered
                    ' on from j like the wires.
                    If DataGridView23.RowCount > 0 Then
                        Try
                            DataGridView33.Rows.Add()
                            DataGridView33.Item(0, DataGridView33.Rows.Count - 1).Value = ""
                            DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Value = "Монтаж абонентского ответвления:"
                            For c2 = 0 To DataGridView33.ColumnCount - 1
                                DataGridView33.Item(c2, DataGridView33.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Catch ex As Exception
                        End Try
                        For i = 0 To DataGridView23.RowCount - 1
                            DataGridView33.Rows.Add()
                            DataGridView33.Item(0, DataGridView33.RowCount - 1).Value = j.ToString
                            DataGridView33.Item(1, DataGridView33.RowCount - 1).Value = DataGridView23.Item(1, i).Value
                            DataGridView33.Item(2, DataGridView33.RowCount - 1).Value = DataGridView23.Item(2, i).Value
                            DataGridView33.Item(3, DataGridView33.RowCount - 1).Value = DataGridView23.Item(3, i).Value
                            DataGridView33.Item(4, DataGridView33.RowCount - 1).Value = ""

                            j = j + 1
                        Next


                    End If

                    ' The equipment list counts column 7 entries and, for subscriber lists, one
                    ' "Установка узла учёта" per row. It shares the scratch grid, so it must start
                    ' from empty.
                    DataGridView23.Rows.Clear()
                    'Ответвление-2:applyng
                    Try
                        For i = 0 To DataGridView100.Rows.Count - 1

                            If DataGridView100.Item(1, i).Style.BackColor <> Color.Yellow And DataGridView100.Item(0, i).Value = True Then

                                If DataGridView100.Item(7, i).Value <> "" And DataGridView100.Item(7, i).Value <> "0" Then
                                    ' Every "^" entry of column 7 is counted once here, whether or
                                    ' not it contains "#".
                                    Dim split4() As String = DataGridView100.Item(7, i).Value.ToString.ToString.Split(CChar("^"))
                                    For i4 = 0 To split4.Length - 1
                                        Dim ot_part1 As String = ""
                                        Try
                                            ' The label comes from the first "*" field split on
                                            ' ";": element 0, then " - линия №", then element 1.
                                            Dim splitotv() As String = split4(i4).Split(CChar("*"))
                                            Try
                                                Dim usp_ot_apply() As String = splitotv(0).Split(CChar(";"))
                                                If usp_ot_apply(0).Contains("]") Then
                                                    ' Remove drops everything up to and including the
                                                    ' first "]". For example, "a]b;2" gives element 0
                                                    ' "b" and the label "b - линия №2".
                                                    usp_ot_apply(0) = usp_ot_apply(0).Remove(0, usp_ot_apply(0).IndexOf("]") + 1)
                                                End If
                                                ' When the split gives no element 1, this line
                                                ' throws and the error is swallowed. ot_part1 then
                                                ' stays "", and the entry is still counted, under an
                                                ' empty name.
                                                ot_part1 = usp_ot_apply(0) + " - линия №" + usp_ot_apply(1)
                                            Catch ex As Exception
                                            End Try
                                        Catch ex As Exception
                                        End Try


                                        ' Counting runs outside the Try blocks above, so it runs
                                        ' for every entry, whether or not the label was parsed.
                                        Dim finder1 As Integer = 0
                                        For i3 = 0 To DataGridView23.RowCount - 1
                                            If DataGridView23.Item(1, i3).Value = ot_part1 Then
                                                DataGridView23.Item(2, i3).Value = CStr(CDbl(DataGridView23.Item(2, i3).Value) + 1)
                                                finder1 = 1
                                                Exit For
                                            End If
                                        Next
                                        If finder1 = 0 Then
                                            DataGridView23.Rows.Add()
                                            DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = ot_part1
                                            DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = "1"
                                            DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                        End If
                                    Next

                                End If


                                ' Only the first entry of a subscriber list is read here. A
                                ' non-empty "*" field 3 adds one "Установка узла учёта" for the
                                ' row; the loop does nothing for the other entries.
                                If DataGridView100.Item(5, i).Value.StartsWith("Абоненты]*") = True Then
                                    Dim split4() As String = DataGridView100.Item(5, i).Value.ToString.Split(CChar("^"))
                                    For i4 = 0 To split4.Length - 1
                                        If i4 = 0 Then
                                            ' If the first entry has fewer than four "*" fields,
                                            ' this throws. The Try around the row loop then ends
                                            ' the equipment gathering for all remaining rows and
                                            ' skips the sort.
                                            Dim split5 As String() = split4(0).Split(CChar("*"))
                                            '0-тарелка 1-интернет,2-ттн,3-возможность установки 4-стоимость 5-прим.
                                            If split5(3) <> "" Then
                                                Dim ot_part1 = "Установка узла учёта"
                                                Dim finder1 As Integer = 0
                                                For i3 = 0 To DataGridView23.RowCount - 1
                                                    If DataGridView23.Item(1, i3).Value = ot_part1 Then
                                                        DataGridView23.Item(2, i3).Value = CStr(CDbl(DataGridView23.Item(2, i3).Value) + 1)
                                                        finder1 = 1
                                                        Exit For
                                                    End If
                                                Next
                                                If finder1 = 0 Then
                                                    DataGridView23.Rows.Add()
                                                    DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = ot_part1
                                                    DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = "1"
                                                    DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                                End If
                                            End If
                                        End If
                                    Next

                                End If


                            End If

                        Next
                        If SORTV1 = "1" Then
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                    Catch ex As Exception
                    End Try

                    ' The same output pattern as the branch list: an unnumbered header, then items
                    ' numbered on from j.
                    If DataGridView23.RowCount > 0 Then
                        Try
                            DataGridView33.Rows.Add()
                            DataGridView33.Item(0, DataGridView33.Rows.Count - 1).Value = ""
                            DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Value = "Монтаж дополнительного оборудования:"
                            For c23 = 0 To DataGridView33.ColumnCount - 1
                                DataGridView33.Item(c23, DataGridView33.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Catch ex As Exception
                        End Try
                        For i = 0 To DataGridView23.RowCount - 1
                            DataGridView33.Rows.Add()
                            DataGridView33.Item(0, DataGridView33.RowCount - 1).Value = j.ToString
                            DataGridView33.Item(1, DataGridView33.RowCount - 1).Value = DataGridView23.Item(1, i).Value
                            DataGridView33.Item(2, DataGridView33.RowCount - 1).Value = DataGridView23.Item(2, i).Value
                            DataGridView33.Item(3, DataGridView33.RowCount - 1).Value = DataGridView23.Item(3, i).Value
                            DataGridView33.Item(4, DataGridView33.RowCount - 1).Value = ""

                            j = j + 1
                        Next

                    End If

                Else
                    ' Grouped mode makes one pass over DataGridView100 per section name. Each pass
                    ' produces its own numbered header and sub-numbered wire lines.
                    For ind As Integer = 0 To VAR_Razdel.Length - 1

                        Dim rzdl As String = VAR_Razdel(ind)
                        ' This marker name stands for records with no section, so it is turned
                        ' into "" to match an empty fourth field.
                        If rzdl = "!Раздел отсутствует" Then
                            rzdl = ""
                        End If

                        ' The grid is cleared for each section, so quantities from different
                        ' sections never merge, even under the same name.
                        DataGridView23.Rows.Clear()

                        'Провод:

                        For i = 0 To DataGridView100.Rows.Count - 1
                            If DataGridView100.Item(1, i).Style.BackColor <> Color.Yellow And DataGridView100.Item(0, i).Value = True Then
                                If DataGridView100.Item(13, i).Value <> "" And DataGridView100.Item(13, i).Value <> "0" Then

                                    Dim split1() As String = DataGridView100.Item(13, i).Value.ToString.Split(CChar("*"))

                                    For i1 = 0 To split1.Length / 4 - 1
                                        ' Only records whose fourth field equals the current
                                        ' section name are gathered in this pass. Other records
                                        ' are gathered in their own section's pass.
                                        If split1(i1 * 4 + 3) = rzdl Then

                                            Dim finder1 As Integer = 0
                                            For i3 = 0 To DataGridView23.RowCount - 1
                                                If DataGridView23.Item(1, i3).Value = split1(i1 * 4) Then
                                                    DataGridView23.Item(2, i3).Value = CStr(CDbl(DataGridView23.Item(2, i3).Value) + CDbl(split1(i1 * 4 + 1)))
                                                    finder1 = 1
                                                    Exit For
                                                End If
                                            Next
                                            If finder1 = 0 Then
                                                DataGridView23.Rows.Add()
                                                DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = split1(i1 * 4)
                                                DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = split1(i1 * 4 + 1)
                                                DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = split1(i1 * 4 + 2)
                                            End If
                                        End If
                                    Next

                                End If




                                Try
                                    Dim split2str As String = DataGridView100.Item(7, i).Value
                                    ' Column 7 entries are filtered by section too: the part
                                    ' before "#", split on ";", must have the section name as
                                    ' element 0.
                                    If split2str <> "0" And split2str <> "" Then
                                        Dim split2() As String = split2str.ToString.Split(CChar("^"))


                                        For i2 = 0 To split2.Length - 1
                                            If split2(i2).Contains("#") Then
                                                Dim split3() As String = split2(i2).Split(CChar("#"))
                                                'dostavka(0)
                                                'rekvizit(1)
                                                If split3(1) <> "" Then
                                                    Dim split4() As String = split3(1).Split(CChar("*"))
                                                    Dim split5() As String = split3(0).Split(CChar(";"))


                                                    ' If a section entry's triples fail to parse, the
                                                    ' error goes to this row's Try. The rest of that
                                                    ' row's column 7 entries are skipped, but other rows
                                                    ' still run.
                                                    If split5(0) = rzdl Then


                                                        For i1 = 0 To split4.Length / 3 - 1
                                                            Dim finder1 As Integer = 0
                                                            For i3 = 0 To DataGridView23.RowCount - 1
                                                                If DataGridView23.Item(1, i3).Value = split4(i1 * 3) Then
                                                                    DataGridView23.Item(2, i3).Value = CStr(CDbl(DataGridView23.Item(2, i3).Value) + CDbl(split4(i1 * 3 + 1)))
                                                                    finder1 = 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                            If finder1 = 0 Then
                                                                DataGridView23.Rows.Add()
                                                                DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = split4(i1 * 3)
                                                                DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = split4(i1 * 3 + 1)
                                                                DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = split4(i1 * 3 + 2)
                                                            End If
                                                        Next
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                        Next
                        If SORTV1 = "1" Then
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                        Try
                            ' A section with no gathered lines gets no header and uses no number,
                            ' so numbering stays continuous over the sections that do appear.
                            If DataGridView23.RowCount > 0 Then
                                DataGridView33.Rows.Add()
                                DataGridView33.Item(0, DataGridView33.Rows.Count - 1).Value = j.ToString
                                ' The header takes its title from VAR_Razdelgot at the same index,
                                ' so both settings must list the sections in the same order.
                                DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Value = VAR_Razdelgot(ind)

                                For c2 = 0 To DataGridView33.ColumnCount - 1
                                    DataGridView33.Item(c2, DataGridView33.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                                ' j is raised after the header, so the lines below use j - 1 as
                                ' their section number.
                                j = j + 1
                            End If
                        Catch ex As Exception
                        End Try

                        For i = 0 To DataGridView23.RowCount - 1
                            DataGridView33.Rows.Add()
                            ' Lines are numbered section.position. With j = 3 after header "2",
                            ' the lines are "2.1", "2.2" and so on, restarting at 1 in each
                            ' section.
                            DataGridView33.Item(0, DataGridView33.RowCount - 1).Value = (j - 1).ToString + "." + (i + 1).ToString
                            DataGridView33.Item(1, DataGridView33.RowCount - 1).Value = DataGridView23.Item(1, i).Value
                            DataGridView33.Item(2, DataGridView33.RowCount - 1).Value = DataGridView23.Item(2, i).Value
                            DataGridView33.Item(3, DataGridView33.RowCount - 1).Value = DataGridView23.Item(3, i).Value
                            DataGridView33.Item(4, DataGridView33.RowCount - 1).Value = ""

                        Next
                    Next

                    ' From here on, the grouped mode builds the branch and equipment lists over
                    ' all rows at once, without any section filter.
                    DataGridView23.Rows.Clear()
                    'Ответвление-1:
                    Try
                        For i = 0 To DataGridView100.Rows.Count - 1

                            If DataGridView100.Item(1, i).Style.BackColor <> Color.Yellow And DataGridView100.Item(0, i).Value = True Then

                                ' A subscriber list in column 5 is expanded as in the ungrouped
                                ' mode. Otherwise column 5 holds a single branch spec.
                                If Convert.ToString(DataGridView100.Item(5, i).Value).StartsWith("Абоненты]*") = True Then
                                    ' Entry 0 is skipped here because the equipment list reads it
                                    ' instead. Each later entry counts as one branch, under a
                                    ' label built as in the ungrouped mode.
                                    Dim split4() As String = DataGridView100.Item(5, i).Value.ToString.Split(CChar("^"))
                                    For i4 = 0 To split4.Length - 1
                                        If i4 = 0 Then
                                            Continue For
                                        End If
                                        Dim split5 As String() = split4(i4).Split(CChar("#"))
                                        Dim ot_part1 As String = ""
                                        Try
                                            Dim podsplit4() As String = split5(6).Split(CChar("*"))
                                            If podsplit4(0) = "1ф" Then
                                                ot_part1 = "Абонентское ответвление (1-фазное)"
                                            End If
                                            If podsplit4(0) = "3ф" Then
                                                ot_part1 = "Абонентское ответвление (3-фазное)"
                                            End If
                                            If podsplit4(0) = "3м" Then
                                                ot_part1 = "Магистральное ответвление"
                                            End If
                                            Try
                                                Dim otpodsplit() As String = podsplit4(1).Split(CChar(";"))
                                                ot_part1 = ot_part1 + " - линия №" + otpodsplit(1)
                                            Catch ex As Exception
                                            End Try
                                            Dim finder1 As Integer = 0
                                            For i3 = 0 To DataGridView23.RowCount - 1
                                                If DataGridView23.Item(1, i3).Value = ot_part1 Then
                                                    DataGridView23.Item(2, i3).Value = CStr(CDbl(DataGridView23.Item(2, i3).Value) + 1)
                                                    finder1 = 1
                                                    Exit For
                                                End If
                                            Next
                                            If finder1 = 0 Then
                                                DataGridView23.Rows.Add()
                                                DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = ot_part1
                                                DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = "1"
                                                DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Next
                                ElseIf DataGridView100.Item(5, i).Value <> "" And DataGridView100.Item(5, i).Value <> "0" Then
                                    ' A plain branch spec is handled as in the ungrouped mode, and
                                    ' the row counts as one branch.
                                    Dim ot_part1 As String = ""
                                    Dim podsplit4() As String = DataGridView100.Item(5, i).Value.ToString.Split(CChar("*"))
                                    If podsplit4(0) = "1ф" Then
                                        ot_part1 = "Абонентское ответвление (1-фазное)"
                                    End If
                                    If podsplit4(0) = "3ф" Then
                                        ot_part1 = "Абонентское ответвление (3-фазное)"
                                    End If
                                    If podsplit4(0) = "3м" Then
                                        ot_part1 = "Магистральное ответвление"
                                    End If
                                    Try
                                        Dim otpodsplit() As String = podsplit4(1).Split(CChar(";"))
                                        ot_part1 = ot_part1 + " - линия №" + otpodsplit(1)
                                    Catch ex As Exception
                                    End Try
                                    Dim finder1 As Integer = 0
                                    For i3 = 0 To DataGridView23.RowCount - 1
                                        If DataGridView23.Item(1, i3).Value = ot_part1 Then
                                            DataGridView23.Item(2, i3).Value = CStr(CDbl(DataGridView23.Item(2, i3).Value) + 1)
                                            finder1 = 1
                                            Exit For
                                        End If
                                    Next
                                    If finder1 = 0 Then
                                        DataGridView23.Rows.Add()
                                        DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = ot_part1
                                        DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = "1"
                                        DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                    End If
                                End If
                            End If

                        Next
                        If SORTV1 = "1" Then
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                    Catch ex As Exception
                    End Try

                    If DataGridView23.RowCount > 0 Then
                        Try
                            DataGridView33.Rows.Add()
                            ' Unlike in the ungrouped mode, this header takes the number j, and
                            ' the branches below are sub-numbered from it.
                            DataGridView33.Item(0, DataGridView33.Rows.Count - 1).Value = j.ToString
                            DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Value = "Монтаж абонентского ответвления:"
                            For c2 = 0 To DataGridView33.ColumnCount - 1
                                DataGridView33.Item(c2, DataGridView33.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            j = j + 1
                        Catch ex As Exception
                        End Try

                        For i = 0 To DataGridView23.RowCount - 1
                            DataGridView33.Rows.Add()
                            DataGridView33.Item(0, DataGridView33.RowCount - 1).Value = (j - 1).ToString + "." + (i + 1).ToString
                            DataGridView33.Item(1, DataGridView33.RowCount - 1).Value = DataGridView23.Item(1, i).Value
                            DataGridView33.Item(2, DataGridView33.RowCount - 1).Value = DataGridView23.Item(2, i).Value
                            DataGridView33.Item(3, DataGridView33.RowCount - 1).Value = DataGridView23.Item(3, i).Value
                            DataGridView33.Item(4, DataGridView33.RowCount - 1).Value = ""

                        Next


                    End If

                    DataGridView23.Rows.Clear()
                    'Ответвление-2:
                    Try
                        For i = 0 To DataGridView100.Rows.Count - 1

                            If DataGridView100.Item(1, i).Style.BackColor <> Color.Yellow And DataGridView100.Item(0, i).Value = True Then

                                If DataGridView100.Item(7, i).Value <> "" And DataGridView100.Item(7, i).Value <> "0" Then
                                    ' As in the ungrouped mode, every "^" entry counts once. The
                                    ' label is built from the entry's first "*" field and stays
                                    ' empty when that field cannot be parsed.
                                    Dim split4() As String = DataGridView100.Item(7, i).Value.ToString.ToString.Split(CChar("^"))
                                    For i4 = 0 To split4.Length - 1
                                        Dim ot_part1 As String = ""
                                        Try
                                            Dim splitotv() As String = split4(i4).Split(CChar("*"))
                                            Try
                                                Dim usp_ot_apply() As String = splitotv(0).Split(CChar(";"))
                                                If usp_ot_apply(0).Contains("]") Then
                                                    usp_ot_apply(0) = usp_ot_apply(0).Remove(0, usp_ot_apply(0).IndexOf("]") + 1)
                                                End If
                                                ot_part1 = usp_ot_apply(0) + " - линия №" + usp_ot_apply(1)
                                            Catch ex As Exception
                                            End Try
                                        Catch ex As Exception
                                        End Try


                                        Dim finder1 As Integer = 0
                                        For i3 = 0 To DataGridView23.RowCount - 1
                                            If DataGridView23.Item(1, i3).Value = ot_part1 Then
                                                DataGridView23.Item(2, i3).Value = CStr(CDbl(DataGridView23.Item(2, i3).Value) + 1)
                                                finder1 = 1
                                                Exit For
                                            End If
                                        Next
                                        If finder1 = 0 Then
                                            DataGridView23.Rows.Add()
                                            DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = ot_part1
                                            DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = "1"
                                            DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                        End If
                                    Next

                                End If

                                ' Convert.ToString turns a Nothing cell into "", so a row with an
                                ' empty column 5 fails this test instead of throwing.
                                If Convert.ToString(DataGridView100.Item(5, i).Value).StartsWith("Абоненты]*") = True Then
                                    Dim split4() As String = DataGridView100.Item(5, i).Value.ToString.Split(CChar("^"))
                                    ' Only entry 0 is read here; a non-empty field 3 adds one
                                    ' "Установка узла учёта" for the row.
                                    Dim split5 As String() = split4(0).Split(CChar("*"))
                                    If split5(3) <> "" Then
                                        Dim ot_part1 = "Установка узла учёта"
                                        Dim finder1 As Integer = 0
                                        For i3 = 0 To DataGridView23.RowCount - 1
                                            If DataGridView23.Item(1, i3).Value = ot_part1 Then
                                                DataGridView23.Item(2, i3).Value = CStr(CDbl(DataGridView23.Item(2, i3).Value) + 1)
                                                finder1 = 1
                                                Exit For
                                            End If
                                        Next
                                        If finder1 = 0 Then
                                            DataGridView23.Rows.Add()
                                            DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = ot_part1
                                            DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = "1"
                                            DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                        End If
                                    End If
                                End If

                            End If

                        Next
                        If SORTV1 = "1" Then
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                    Catch ex As Exception
                    End Try

                    ' The header takes number j and the items j - 1 with a position, as in the
                    ' grouped branch list.
                    If DataGridView23.RowCount > 0 Then
                        Try
                            DataGridView33.Rows.Add()
                            DataGridView33.Item(0, DataGridView33.Rows.Count - 1).Value = j.ToString
                            DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Value = "Монтаж дополнительного оборудования:"
                            For c23 = 0 To DataGridView33.ColumnCount - 1
                                DataGridView33.Item(c23, DataGridView33.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView33.Item(1, DataGridView33.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            j = j + 1
                        Catch ex As Exception
                        End Try
                        For i = 0 To DataGridView23.RowCount - 1
                            DataGridView33.Rows.Add()
                            ' For example, if this header took number 5, j is now 6 and the lines
                            ' read "5.1", "5.2" and so on.
                            DataGridView33.Item(0, DataGridView33.RowCount - 1).Value = (j - 1).ToString + "." + (i + 1).ToString
                            DataGridView33.Item(1, DataGridView33.RowCount - 1).Value = DataGridView23.Item(1, i).Value
                            DataGridView33.Item(2, DataGridView33.RowCount - 1).Value = DataGridView23.Item(2, i).Value
                            DataGridView33.Item(3, DataGridView33.RowCount - 1).Value = DataGridView23.Item(3, i).Value
                            DataGridView33.Item(4, DataGridView33.RowCount - 1).Value = ""

                        Next


                    End If
                End If


            Catch ex As Exception
                ' Reached when an exception escapes the grouping block. The bill grid and its
                ' toolbar buttons stay hidden, and the partly built rows remain in the grid until
                ' the next build clears it.
                DataGridView23.Rows.Clear()
                MsgBox("Не удалось сформировать ведомость объёмов работ!!! " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try

            ' Leaves the scratch grid empty, so nothing from this build carries into the next one.
            DataGridView23.Rows.Clear()

            ' Clearing the current cell and the selection leaves no cell highlighted when the grid
            ' is shown.
            DataGridView33.CurrentCell = Nothing
            DataGridView33.ClearSelection()
            ' The grid and buttons hidden at the start are shown only here, after the grouping
            ' block has finished without an exception.
            ToolStripButton50.Visible = True
            ToolStripSeparator30.Visible = True
            ToolStripButton49.Visible = True
            DataGridView33.Visible = True
            Try
                ' With equal bounds, Random.Next returns that bound, so the toast always gets 2000
                ' and a height of 100. An exception from the toast is swallowed, and the bill is
                ' already visible by then.
                Dim myform = New ToastForm(rng.Next(2000, 2000), "Ведомость сформирована!!!!")
                myform.Height = (rng.Next(100, 100))
                myform.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub


End Class
