' Builds a work-volume statement in DataGridView330 when ToolStripButton66 is clicked. Its inputs
' are the wire list in DataGridView3, the catalogue grids on Первоначальная_База and the packed
' item strings in DataGridView2. After input checks and a Yes/No/Cancel confirmation, it writes a
' cable-laying section first, then materials, subscriber branches and extra equipment, either as
' flat lists or grouped under sections depending on PSORTV2. DataGridView23 is a scratch grid:
' each block clears it, sums quantities into it by name, may sort it and copies it into
' DataGridView330. The counter kvl1 carries the running number from block to block, so the blocks
' must run in the shown order; trailing decimal zeros are trimmed last and a toast reports
' completion.
Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Almost every step has its own Try with an empty Catch, so a failing conversion or null cell
    ''' skips only that step and the rest of the statement is still built. An exception that reaches
    ''' the outermost handler skips the lines that make DataGridView330 visible again, so the grid
    ''' stays hidden.
    ''' </summary>
    Private Sub ToolStripButton66_Click(sender As Object, e As EventArgs) Handles ToolStripButton66.Click
        'Формирование ведомости объёмов работ
        Try
            ' kvl1 is the top-level number. It is 1 for the cable section and is then raised once
            ' per flat row or once per grouped header, so it always holds the next free number.
            Dim kvl1 As Integer = 1 'счетчик строк

            'проверка
            Try
                ' The grid is cleared and hidden before the checks, so a run stopped by missing
                ' data or a No answer leaves an empty, hidden grid rather than an earlier
                ' statement.
                DataGridView330.Rows.Clear()
                DataGridView330.Visible = False
            Catch ex As Exception

            End Try
            ' The plain And evaluates both counts, and the run is refused here only when both
            ' grids have no rows. An empty DataGridView2 with rows in DataGridView10K is examined
            ' more closely below.
            If DataGridView2.RowCount = 0 And DataGridView10K.RowCount = 0 Then
                MsgBox("Не заполнены исходные данные для КВЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            Try
                ' With no item rows, the run may go on only if some DataGridView10K row has a
                ' column-4 value other than empty or "0". Under late binding a Nothing cell
                ' compares equal to "", so it counts as empty. If reading the cells throws, this
                ' check is skipped and the run continues.
                If DataGridView2.RowCount = 0 Then
                    Try
                        Dim zch As Integer = 0
                        For i = 0 To DataGridView10K.Rows.Count - 1
                            If DataGridView10K.Item(4, i).Value <> "" And DataGridView10K.Item(4, i).Value <> "0" Then
                                zch = 1
                            End If
                        Next
                        ' zch stays 0 only when every scanned column-4 cell was empty or "0".
                        If zch = 0 Then
                            MsgBox("Не заполнены исходные данные для КВЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try
                End If

            Catch ex As Exception

            End Try
            Dim Message As String = "Вы уверены, что хотите сформировать ведомость объёмов работ!!!"
            Dim Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim Title As String = "Сообщение"
            ' Adding 32 (MsgBoxStyle.Question) to the YesNoCancel style gives the question icon.
            ' TopMostMsg is added into the same style flags.
            Dim Response As MsgBoxResult = MsgBox(Message, Style + 32 + TopMostMsg, Title) ' Define MsgBox variable.
            ' Only these four results stop the run. Yes goes on to build the statement.
            If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            Try
                ' kvl numbers the wire rows inside the cable section: 1.1, 1.2 and so on. It grows
                ' only when a new wire row is appended, not when a length is added to an existing
                ' row.
                Dim kvl As Integer = 1 'счетчик по разделам
                Try
                    ' The cable header becomes row 0 with number "1". Because DataGridView330 now
                    ' has at least one row, the search loop below runs at least once and can
                    ' append on its last pass.
                    DataGridView330.Rows.Add()
                    DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = "1"
                    DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = "Прокладка провода/кабеля:"
                    For i = 0 To DataGridView330.ColumnCount - 1
                        ' Every cell of the header row gets the same pink background, which marks
                        ' section headers throughout the statement.
                        DataGridView330.Item(i, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                    Next
                    DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Catch ex As Exception

                End Try
                'определяем в какой колонке выбираем суммы
                Dim ColZ As Integer = 0
                ' ColZ becomes the row index in Первоначальная_База.DataGridView1 whose column 1
                ' equals the project chosen in ComboBox100. That index then selects a position in
                ' each catalogue row's "^"-separated flag list.
                Try
                    For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                        ' If no row matches, ColZ stays 0 and the first flag position is used. A
                        ' Nothing cell before the match throws, the Catch ends the search, and
                        ' ColZ also stays 0.
                        If Первоначальная_База.DataGridView1.Item(1, i).Value.ToString = ComboBox100.Text Then
                            ColZ = i
                            Информация1.proect = ComboBox100.Text
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' Each DataGridView3 row adds one length under its column-0 name. Two rows with
                ' the same name add their lengths into a single statement row.
                For z = 0 To DataGridView3.Rows.Count - 1



                    Try
                        For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            ' Column 10 holds "^"-separated flags. The catalogue row applies to
                            ' the chosen project only when the flag at position ColZ exists and
                            ' equals "1"; for example, ColZ = 2 with "0^1^1" applies. A Nothing
                            ' cell in any catalogue row throws, and the Catch ends the search for
                            ' this wire, so the wire gets no length.
                            Dim mass333() = Первоначальная_База.DataGridView5.Item(10, j).Value.ToString.Split("^")
                            ' The catalogue name is column 1 and column 2 joined by one space, and
                            ' it must equal the wire name exactly. AndAlso keeps mass333(ColZ)
                            ' from being read when the list is too short.
                            If Первоначальная_База.DataGridView5.Item(1, j).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, j).Value.ToString = DataGridView3.Item(0, z).Value AndAlso mass333.Length > ColZ AndAlso mass333(ColZ) = "1" Then

                                ' A VB For fixes its upper bound when the loop starts. A row
                                ' appended on the last pass is therefore not visited again, and
                                ' the loop ends right after the append.
                                For i = 0 To DataGridView330.Rows.Count - 1
                                    If DataGridView330.Item(1, i).Value = DataGridView3.Item(0, z).Value Then
                                        Try

                                            ' The length is TextBox101 raised by the percentage in
                                            ' TextBox106 and rounded to a whole number by Format
                                            ' "0". A visible ComboBox37 multiplies it by that
                                            ' box's value. Otherwise, a catalogue row with column
                                            ' 21 = "1" and a non-empty column 12 triples it.
                                            ' Example: 500 m and 2 % give 510; with ComboBox37 = 4
                                            ' they give 2040; tripled they give 1530.
                                            If ComboBox37.Visible = True Then
                                                ' The existing total is read back from the cell, so
                                                ' the running sum is kept as a whole-number string
                                                ' between additions: 510 + 510 gives "1020".
                                                DataGridView330.Item(2, i).Value = Format(CDbl(DataGridView330.Item(2, i).Value) + CDbl(TextBox101.Text) * CDbl(ComboBox37.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                            Else
                                                If Первоначальная_База.DataGridView5.Item(21, j).Value.ToString = "1" And Первоначальная_База.DataGridView5.Item(12, j).Value.ToString <> "" Then
                                                    DataGridView330.Item(2, i).Value = Format(CDbl(DataGridView330.Item(2, i).Value) + 3 * CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                                Else
                                                    DataGridView330.Item(2, i).Value = Format(CDbl(DataGridView330.Item(2, i).Value) + CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        ' The search stops at the first row carrying the name, so
                                        ' each wire row is counted once. If the formula threw,
                                        ' that row keeps its old total.
                                        Exit For
                                    ElseIf i = DataGridView330.Rows.Count - 1 Then
                                        ' This branch is reached on the last pass when no earlier
                                        ' statement row carries this wire name. The new row is
                                        ' numbered kvl1.kvl, for example "1.3", with unit "м" and
                                        ' an empty column 4.
                                        DataGridView330.Rows.Add()
                                        DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = kvl1 & "." & kvl
                                        DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = DataGridView3.Item(0, z).Value
                                        DataGridView330.Item(3, DataGridView330.Rows.Count - 1).Value = "м"
                                        DataGridView330.Item(4, DataGridView330.Rows.Count - 1).Value = ""
                                        Try
                                            If ComboBox37.Visible = True Then
                                                ' The same three-way formula as the update branch,
                                                ' but with no earlier total to add to. If it throws,
                                                ' the row stays with an empty quantity and kvl still
                                                ' advances.
                                                DataGridView330.Item(2, DataGridView330.Rows.Count - 1).Value = Format(CDbl(TextBox101.Text) * CDbl(ComboBox37.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                            Else
                                                If Первоначальная_База.DataGridView5.Item(21, j).Value.ToString = "1" And Первоначальная_База.DataGridView5.Item(12, j).Value.ToString <> "" Then
                                                    DataGridView330.Item(2, DataGridView330.Rows.Count - 1).Value = Format(3 * CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                                Else
                                                    DataGridView330.Item(2, DataGridView330.Rows.Count - 1).Value = Format(CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        kvl = kvl + 1
                                    End If
                                Next
                                ' Once a flagged catalogue match has been handled, the catalogue
                                ' search for this wire ends.
                                Exit For
                            ElseIf j = Первоначальная_База.DataGridView5.Rows.Count - 1 And Первоначальная_База.DataGridView5.Item(1, j).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, j).Value.ToString <> DataGridView3.Item(0, z).Value Then
                                Dim found As Boolean = False
                                For i = 0 To DataGridView330.Rows.Count - 1
                                    If DataGridView330.Item(1, i).Value = DataGridView3.Item(0, z).Value Then
                                        Try
                                            ' The fallback always uses the plain length, with no
                                            ' ComboBox37 factor and no tripling.
                                            DataGridView330.Item(2, i).Value = Format(CDbl(DataGridView330.Item(2, i).Value) + CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                        Catch ex As Exception

                                        End Try
                                        found = True
                                        Exit For
                                    End If
                                Next
                                ' A new row is added only when no statement row carries the name.
                                ' It continues the same kvl numbering as matched wires, so flagged
                                ' and fallback wires share one sequence.
                                If Not found Then
                                DataGridView330.Rows.Add()
                                DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = kvl1 & "." & kvl
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = DataGridView3.Item(0, z).Value
                                DataGridView330.Item(3, DataGridView330.Rows.Count - 1).Value = "м"
                                Try

                                    DataGridView330.Item(2, DataGridView330.Rows.Count - 1).Value = Format(CDbl(TextBox101.Text) * (1 + CDbl(TextBox106.Text) / 100), "0")
                                Catch ex As Exception

                                End Try
                                DataGridView330.Item(4, DataGridView330.Rows.Count - 1).Value = ""
                                kvl = kvl + 1
                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Next


                ' After the cable section kvl1 becomes 2, so the next top-level number follows
                ' section 1.
                kvl1 = kvl1 + 1
            Catch ex As Exception

            End Try
            'конец раздела 1

            Try
                'вставка названий разделов
                Dim PZAGLGZ() As String
                ' PRAZDELV supplies the section keys that are matched against the items' fourth
                ' field. PRAZDELVgot supplies the titles shown. Both are read with the same index
                ' u, so the two lists must stay aligned position by position.
                PZAGLGZ = PRAZDELV.Split("^") 'названия разделов для парсинга
                Dim PZAGLGZ11() As String
                PZAGLGZ11 = PRAZDELVgot.Split("^") 'названия разделов для парсинга
                ' PSORTV2 = "0" gives flat numbering (2, 3, 4, …) under unnumbered headers. Any
                ' other value groups materials under the sections of PRAZDELV with numbers such as
                ' 2.1, 2.2, and numbers the branch and equipment headers as well.
                If PSORTV2 = "0" Then
                    DataGridView23.Rows.Clear()
                    For i = 0 To DataGridView2.Rows.Count - 1
                        ' Rows whose column-2 count is empty or "0" contribute nothing. Otherwise
                        ' that count multiplies every quantity packed in the row.
                        If DataGridView2.Item(2, i).Value <> "0" And DataGridView2.Item(2, i).Value <> "" Then
                            If DataGridView2.Item(8, i).Value <> "" And DataGridView2.Item(8, i).Value <> "0" Then
                                ' Column 8 packs materials as "*"-separated groups of four fields:
                                ' name, quantity per unit, unit of measure and section key. This
                                ' flat branch ignores the section key.
                                Dim mass2() As String = DataGridView2.Item(8, i).Value.ToString.Split("*")
                                For z = 0 To mass2.Length / 4 - 1
                                    Dim Kol As Integer = 0

                                    ' Totals are merged by exact name. Rows with counts 3 and 2
                                    ' that both list quantity 4 of the same item give 3·4 + 2·4 =
                                    ' 20 in one scratch row. The unit comes from the first
                                    ' occurrence.
                                    For r = 0 To DataGridView23.RowCount - 1
                                        If DataGridView23.Item(1, r).Value = mass2(z * 4) Then
                                            ' Sums are stored back as CStr of a Double, so they
                                            ' can carry a decimal part; the final trimming step
                                            ' works on these strings.
                                            DataGridView23.Item(2, r).Value = CStr(CDbl(DataGridView23.Item(2, r).Value) + CDbl(mass2(z * 4 + 1)) * CDbl(DataGridView2.Item(2, i).Value))
                                            Kol = 1
                                            Exit For
                                        End If
                                    Next
                                    If Kol = 0 Then

                                        DataGridView23.Rows.Add()
                                        DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = mass2(z * 4)
                                        DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(mass2(z * 4 + 1)) * CDbl(DataGridView2.Item(2, i).Value))
                                        DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = mass2(z * 4 + 2)
                                    End If
                                Next
                            End If
                        End If


                    Next
                    ' The materials sort is governed by PSORTV1, while the branch and equipment
                    ' blocks use SORTV1. In both cases the ascending sort is on column 1, the
                    ' name.
                    If PSORTV1 = "1" Then
                        DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                    End If
                    ' A header row is written only when at least one material was gathered. In
                    ' flat mode that header has an empty number and an empty name.
                    If DataGridView23.RowCount > 0 Then
                        Try
                            DataGridView330.Rows.Add()
                            DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = ""
                            DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = ""
                            For i = 0 To DataGridView33.ColumnCount - 1
                                DataGridView330.Item(i, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Catch ex As Exception

                        End Try
                        For kk = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            ' In flat mode each material takes the next whole number, for example
                            ' 2, 3, 4 after the cable section. kvl1 advances per row.
                            DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = CStr(kvl1)
                            DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, kk).Value
                            DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, kk).Value
                            DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, kk).Value
                            DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""
                            kvl1 = kvl1 + 1
                        Next
                    End If
                    ' The scratch grid is emptied before each block so totals from one block never
                    ' carry into the next.
                    DataGridView23.Rows.Clear()
                    'абонентские ответвления
                    Try
                        For i = 0 To DataGridView2.Rows.Count - 1
                            If DataGridView2.Item(2, i).Value <> "0" And DataGridView2.Item(2, i).Value <> "" Then
                                If DataGridView2.Item(6, i).Value <> "" And DataGridView2.Item(6, i).Value <> "0" Then
                                    Dim MyStr1 As String = DataGridView2.Item(6, i).Value.ToString
                                    ' Column 6 packs branches and equipment. "#" separates lines,
                                    ' "^" separates entries within a line, and each entry is
                                    ' "quantity*name".
                                    Dim MyStr11() As String = MyStr1.Split("#") 'при парсинге по х, использую # а не ^
                                    For j = 0 To MyStr11.Length - 1
                                        'повторяем код ниже для каждого лота
                                        Dim MyStr111() As String = MyStr11(j).Split("^") 'парсим по линиям в лоте
                                        For j1 = 0 To MyStr111.Length - 1
                                            Dim MyStr1111() As String = MyStr111(j1).Split("*") 'парсим по наименованию и количеству
                                            ' An entry needs both a quantity and a name, and a "0"
                                            ' or empty quantity is skipped. Split always returns
                                            ' at least one element, so index 0 exists even when
                                            ' the length test fails.
                                            If MyStr1111.Length > 1 And MyStr1111(0) <> "0" And MyStr1111(0) <> "" Then 'защита от пустых ячеек
                                                ' Only the three branch names enter this block.
                                                ' Every other name goes to the equipment block
                                                ' below, so each entry lands in exactly one of the
                                                ' two.
                                                If MyStr1111(1) = "Абонентское ответвление (1-фазное)" Or MyStr1111(1) = "Абонентское ответвление (3-фазное)" Or MyStr1111(1) = "Магистральное ответвление" Then
                                                    'вставка строки в контекстную ведомость
                                                    Dim pr1 As String = MyStr1111(1) + " - линия №" + CStr(j + 1) ' для проверки наличия такой строки
                                                    Dim pr2 As Integer = 0
                                                    For x = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23.Item(1, x).Value = pr1 Then
                                                            DataGridView23.Item(2, x).Value = CStr(CDbl(DataGridView23.Item(2, x).Value) + CDbl(MyStr1111(0)) * CDbl(DataGridView2.Item(2, i).Value))

                                                            pr2 = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' The first occurrence of a key creates its row.
                                                    ' Branches and equipment always use the unit
                                                    ' "компл.", because the packed entries carry no unit
                                                    ' of their own.
                                                    If pr2 = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = pr1
                                                        DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(MyStr1111(0)) * CDbl(DataGridView2.Item(2, i).Value))
                                                        DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                                    End If
                                                End If
                                            End If
                                        Next
                                    Next
                                End If
                            End If
                        Next
                        If SORTV1 = "1" Then 'сортировка по алфавиту
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                    Catch ex As Exception

                    End Try
                    ' The flat branch header has no number. Its rows continue the whole-number
                    ' sequence of kvl1 after the materials.
                    If DataGridView23.RowCount > 0 Then
                        Try
                            DataGridView330.Rows.Add()
                            DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = ""
                            DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = "Монтаж абонентского ответвления:"
                            For i = 0 To DataGridView330.ColumnCount - 1
                                DataGridView330.Item(i, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Catch ex As Exception

                        End Try
                        For kk = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = CStr(kvl1)
                            DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, kk).Value
                            DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, kk).Value
                            DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, kk).Value
                            DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""
                            kvl1 = kvl1 + 1
                        Next
                    End If
                    DataGridView23.Rows.Clear()
                    'дополнительное оборудование
                    Try
                        For i = 0 To DataGridView2.Rows.Count - 1
                            If DataGridView2.Item(2, i).Value <> "0" And DataGridView2.Item(2, i).Value <> "" Then
                                If DataGridView2.Item(6, i).Value <> "" And DataGridView2.Item(6, i).Value <> "0" Then
                                    Dim MyStr1 As String = DataGridView2.Item(6, i).Value.ToString
                                    Dim MyStr11() As String = MyStr1.Split("#") 'при парсинге по х, использую # а не ^
                                    For j = 0 To MyStr11.Length - 1
                                        'повторяем код ниже для каждого лота
                                        Dim MyStr111() As String = MyStr11(j).Split("^") 'парсим по линиям в лоте
                                        For j1 = 0 To MyStr111.Length - 1
                                            Dim MyStr1111() As String = MyStr111(j1).Split("*") 'парсим по наименованию и количеству
                                            If MyStr1111.Length > 1 And MyStr1111(0) <> "0" And MyStr1111(0) <> "" Then 'защита от пустых ячеек
                                                ' This filter is the exact complement of the branch
                                                ' filter above, so this block gathers all remaining
                                                ' named entries with the same per-line keys and
                                                ' multiplication.
                                                If MyStr1111(1) <> "Абонентское ответвление (1-фазное)" And MyStr1111(1) <> "Абонентское ответвление (3-фазное)" And MyStr1111(1) <> "Магистральное ответвление" Then
                                                    'вставка строки в контекстную ведомость
                                                    Dim pr1 As String = MyStr1111(1) + " - линия №" + CStr(j + 1) ' для проверки наличия такой строки
                                                    Dim pr2 As Integer = 0
                                                    For x = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23.Item(1, x).Value = pr1 Then
                                                            DataGridView23.Item(2, x).Value = CStr(CDbl(DataGridView23.Item(2, x).Value) + CDbl(MyStr1111(0)) * CDbl(DataGridView2.Item(2, i).Value))

                                                            pr2 = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If pr2 = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = pr1
                                                        DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(MyStr1111(0)) * CDbl(DataGridView2.Item(2, i).Value))
                                                        DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                                    End If
                                                End If
                                            End If
                                        Next
                                    Next
                                End If
                            End If
                        Next
                        If SORTV1 = "1" Then 'сортировка по алфавиту
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                    Catch ex As Exception

                    End Try
                    ' The equipment header and rows follow the same flat layout as the branch
                    ' block: an unnumbered header, then rows numbered by kvl1.
                    If DataGridView23.RowCount > 0 Then
                        Try
                            DataGridView330.Rows.Add()
                            DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = ""
                            DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = "Монтаж дополнительного оборудования:"
                            For i = 0 To DataGridView330.ColumnCount - 1
                                DataGridView330.Item(i, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Catch ex As Exception

                        End Try
                        For kk = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = CStr(kvl1)
                            DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, kk).Value
                            DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, kk).Value
                            DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, kk).Value
                            DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""
                            kvl1 = kvl1 + 1
                        Next
                    End If
                    DataGridView23.Rows.Clear()
                    'конец дополнительного оборудования

                    'кабельные линии
                    If DataGridView23.RowCount > 0 Then
                        Try
                            DataGridView330.Rows.Add()
                            DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = ""
                            DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = "Кабельная линия:"
                            For i = 0 To DataGridView330.ColumnCount - 1
                                DataGridView330.Item(i, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        Catch ex As Exception

                        End Try
                        For kk = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = CStr(kvl1)
                            DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, kk).Value
                            DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, kk).Value
                            DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, kk).Value
                            DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""
                            kvl1 = kvl1 + 1
                        Next
                    End If
                    'конец кабельных линий
                Else
                    ' In grouped mode, all items are scanned once for each section key. A key with
                    ' no matching items produces neither a header nor rows and uses up no number.
                    For u = 0 To PZAGLGZ.Length - 1
                        Dim gpz As String = PZAGLGZ(u)
                        ' This marker is mapped to "", so items whose fourth field is empty are
                        ' gathered under that section.
                        If gpz = "!Раздел отсутствует" Then
                            gpz = ""
                        End If
                        DataGridView23.Rows.Clear()
                        For i = 0 To DataGridView2.Rows.Count - 1
                            If DataGridView2.Item(2, i).Value <> "0" And DataGridView2.Item(2, i).Value <> "" Then
                                If DataGridView2.Item(8, i).Value <> "" And DataGridView2.Item(8, i).Value <> "0" Then
                                    Dim mass2() As String = DataGridView2.Item(8, i).Value.ToString.Split("*")
                                    For z = 0 To mass2.Length / 4 - 1
                                        ' Only items whose section key equals the current key are
                                        ' summed. An item whose key is not in PRAZDELV never
                                        ' appears in the grouped statement.
                                        If mass2(z * 4 + 3) = gpz Then
                                            Dim Kol As Integer = 0

                                            For r = 0 To DataGridView23.RowCount - 1
                                                If DataGridView23.Item(1, r).Value = mass2(z * 4) Then
                                                    DataGridView23.Item(2, r).Value = CStr(CDbl(DataGridView23.Item(2, r).Value) + CDbl(mass2(z * 4 + 1)) * CDbl(DataGridView2.Item(2, i).Value))
                                                    Kol = 1
                                                    Exit For
                                                End If
                                            Next
                                            If Kol = 0 Then

                                                DataGridView23.Rows.Add()
                                                DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = mass2(z * 4)
                                                DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(mass2(z * 4 + 1)) * CDbl(DataGridView2.Item(2, i).Value))
                                                DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = mass2(z * 4 + 2)
                                            End If
                                        End If
                                    Next
                                End If
                            End If


                        Next
                        ' Sorting happens per section, so names are ordered only within their own
                        ' section.
                        If SORTV1 = "1" Then 'сортировка по алфавиту
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                        'проверка на заполнение
                        Try
                            If DataGridView23.RowCount > 0 Then
                                DataGridView330.Rows.Add()
                                ' The section header takes kvl1 and its title from PRAZDELVgot.
                                ' kvl1 is raised right after, so the rows below refer back to it
                                ' as kvl1 - 1.
                                DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = CStr(kvl1) 'вставка индекса раздела
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = PZAGLGZ11(u) 'вставка названия раздела
                                For i = 0 To DataGridView330.ColumnCount - 1
                                    DataGridView330.Item(i, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                kvl1 = kvl1 + 1
                            End If
                        Catch ex As Exception

                        End Try

                        For kk = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            ' Rows are numbered "3.1", "3.2" and so on: kvl1 - 1 is the header
                            ' just written, and kk + 1 restarts at 1 in every section.
                            DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = kvl1 - 1 & "." & kk + 1
                            DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, kk).Value
                            DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, kk).Value
                            DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, kk).Value
                            DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""

                        Next
                    Next
                    ' In grouped mode, branches and equipment are not split by section. Their
                    ' blocks always come after the last section.
                    DataGridView23.Rows.Clear()
                    'абонентские ответвления
                    Try
                        For i = 0 To DataGridView2.Rows.Count - 1
                            If DataGridView2.Item(2, i).Value <> "0" And DataGridView2.Item(2, i).Value <> "" Then
                                If DataGridView2.Item(6, i).Value <> "" And DataGridView2.Item(6, i).Value <> "0" Then
                                    Dim MyStr1 As String = DataGridView2.Item(6, i).Value.ToString
                                    Dim MyStr11() As String = MyStr1.Split("#") 'при парсинге по х, использую # а не ^
                                    For j = 0 To MyStr11.Length - 1
                                        'повторяем код ниже для каждого лота
                                        Dim MyStr111() As String = MyStr11(j).Split("^") 'парсим по линиям в лоте
                                        For j1 = 0 To MyStr111.Length - 1
                                            Dim MyStr1111() As String = MyStr111(j1).Split("*") 'парсим по наименованию и количеству
                                            If MyStr1111.Length > 1 And MyStr1111(0) <> "0" And MyStr1111(0) <> "" Then 'защита от пустых ячеек
                                                If MyStr1111(1) = "Абонентское ответвление (1-фазное)" Or MyStr1111(1) = "Абонентское ответвление (3-фазное)" Or MyStr1111(1) = "Магистральное ответвление" Then
                                                    'вставка строки в контекстную ведомость
                                                    Dim pr1 As String = MyStr1111(1) + " - линия №" + CStr(j + 1) ' для проверки наличия такой строки
                                                    Dim pr2 As Integer = 0
                                                    For x = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23.Item(1, x).Value = pr1 Then
                                                            DataGridView23.Item(2, x).Value = CStr(CDbl(DataGridView23.Item(2, x).Value) + CDbl(MyStr1111(0)) * CDbl(DataGridView2.Item(2, i).Value))

                                                            pr2 = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If pr2 = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = pr1
                                                        DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(MyStr1111(0)) * CDbl(DataGridView2.Item(2, i).Value))
                                                        DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                                    End If
                                                End If
                                            End If
                                        Next
                                    Next
                                End If
                            End If
                        Next
                        If SORTV1 = "1" Then 'сортировка по алфавиту
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                    Catch ex As Exception

                    End Try
                    If DataGridView23.RowCount > 0 Then
                        Try
                            DataGridView330.Rows.Add()
                            ' Unlike flat mode, this header gets its own number and its rows sit
                            ' under it. For example, the header is 5 and its rows are 5.1, 5.2.
                            DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = CStr(kvl1)
                            DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = "Монтаж абонентского ответвления:"
                            For i = 0 To DataGridView330.ColumnCount - 1
                                DataGridView330.Item(i, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            ' kvl1 is raised inside the Try after the header cells are set, so an
                            ' error while writing the header leaves the number unused by the
                            ' following rows.
                            kvl1 = kvl1 + 1
                        Catch ex As Exception

                        End Try
                        For kk = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = kvl1 - 1 & "." & kk + 1
                            DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, kk).Value
                            DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, kk).Value
                            DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, kk).Value
                            DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""

                        Next
                    End If
                    DataGridView23.Rows.Clear()
                    'дополнительное оборудование
                    Try
                        For i = 0 To DataGridView2.Rows.Count - 1
                            If DataGridView2.Item(2, i).Value <> "0" And DataGridView2.Item(2, i).Value <> "" Then
                                If DataGridView2.Item(6, i).Value <> "" And DataGridView2.Item(6, i).Value <> "0" Then
                                    Dim MyStr1 As String = DataGridView2.Item(6, i).Value.ToString
                                    Dim MyStr11() As String = MyStr1.Split("#") 'при парсинге по х, использую # а не ^
                                    For j = 0 To MyStr11.Length - 1
                                        'повторяем код ниже для каждого лота
                                        Dim MyStr111() As String = MyStr11(j).Split("^") 'парсим по линиям в лоте
                                        For j1 = 0 To MyStr111.Length - 1
                                            Dim MyStr1111() As String = MyStr111(j1).Split("*") 'парсим по наименованию и количеству
                                            If MyStr1111.Length > 1 And MyStr1111(0) <> "0" And MyStr1111(0) <> "" Then 'защита от пустых ячеек
                                                If MyStr1111(1) <> "Абонентское ответвление (1-фазное)" And MyStr1111(1) <> "Абонентское ответвление (3-фазное)" And MyStr1111(1) <> "Магистральное ответвление" Then
                                                    'вставка строки в контекстную ведомость
                                                    Dim pr1 As String = MyStr1111(1) + " - линия №" + CStr(j + 1) ' для проверки наличия такой строки
                                                    Dim pr2 As Integer = 0
                                                    For x = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23.Item(1, x).Value = pr1 Then
                                                            DataGridView23.Item(2, x).Value = CStr(CDbl(DataGridView23.Item(2, x).Value) + CDbl(MyStr1111(0)) * CDbl(DataGridView2.Item(2, i).Value))

                                                            pr2 = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If pr2 = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = pr1
                                                        DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(MyStr1111(0)) * CDbl(DataGridView2.Item(2, i).Value))
                                                        DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                                    End If
                                                End If
                                            End If
                                        Next
                                    Next
                                End If
                            End If
                        Next
                        If SORTV1 = "1" Then 'сортировка по алфавиту
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                    Catch ex As Exception

                    End Try
                    If DataGridView23.RowCount > 0 Then
                        Try
                            DataGridView330.Rows.Add()
                            ' Same numbering as the branch header. If branches were present,
                            ' equipment takes the next number, for example 6 with rows 6.1, 6.2.
                            DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = CStr(kvl1)
                            DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = "Монтаж дополнительного оборудования:"
                            For i = 0 To DataGridView330.ColumnCount - 1
                                DataGridView330.Item(i, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            kvl1 = kvl1 + 1
                        Catch ex As Exception

                        End Try
                        For kk = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = kvl1 - 1 & "." & kk + 1
                            DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, kk).Value
                            DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, kk).Value
                            DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, kk).Value
                            DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""

                        Next
                    End If
                    'Конец дополнительного оборудования
                End If
                'отлов нулей в конце кол-ва
                Try
                    ' Every row of DataGridView330 is trimmed, including cable rows, which already
                    ' hold whole numbers and are left unchanged.
                    For i = 0 To DataGridView330.Rows.Count - 1
                        ' Assigning the cell value to a String turns an empty cell into Nothing.
                        ' The test below treats Nothing and "" alike, so header rows without a
                        ' quantity are skipped.
                        Dim MyStr1 As String = DataGridView330.Item(2, i).Value
                        If MyStr1 <> Nothing Or MyStr1 <> "" Then
                            ' Only values that contain a decimal separator are trimmed, so whole
                            ' numbers such as "100" keep their zeros.
                            If MyStr1.Contains(",") Or MyStr1.Contains(".") Then
                                For j = MyStr1.Length - 1 To 0 Step -1
                                    If MyStr1.Chars(j) = "0" Then
                                        MyStr1 = MyStr1.Substring(0, MyStr1.Length - 1)
                                        ' Setting j to the new length lets Next step back to the
                                        ' new last character, so stripping continues from the end.
                                        ' "12,500" becomes "12,5", and "3,000" becomes "3".
                                        j = MyStr1.Length
                                    ElseIf MyStr1.Chars(j) = "," Or MyStr1.Chars(j) = "." Then
                                        ' A separator left at the end is dropped and trimming
                                        ' stops. Any other last digit stops trimming at once.
                                        MyStr1 = MyStr1.Substring(0, MyStr1.Length - 1)
                                        Exit For
                                    Else
                                        Exit For
                                    End If
                                Next
                                DataGridView330.Item(2, i).Value = MyStr1
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try

            'ВЕДОМОСТЬ ОБЪЁМОВ
            DataGridView330.Visible = True
            ' The scratch grid is emptied so no leftover rows from the last block remain visible
            ' in it.
            DataGridView23.Rows.Clear()
            ' Clearing the current cell and the selection ensures no row appears highlighted when
            ' the finished statement is shown.
            DataGridView330.CurrentCell = Nothing
            DataGridView330.ClearSelection()

            'КОНЕЦ ВЕДОМОСТЬ ОБЪЕМОВ

            Try
                ' Random.Next with equal bounds returns that bound, so the toast always receives
                ' 2000 here and a height of 100 on the next line.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Ведомость сформирована!!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
End Class
