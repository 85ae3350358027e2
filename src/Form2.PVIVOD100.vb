' Builds the rows of DataGridView500, a numbered specification, from per-category item lists that
' the caller passes to PVIVOD100. Each category's list is handed to PVIVKATEGORIA500, and the rows
' then found in DataGridView23, which serves as a staging grid, are copied into DataGridView500
' with numbers of the form "section.item". Form-level flags set the layout: PSORT2 groups the
' output under section headings taken from PRAZDELgot, PSORT1 sorts the staged rows by column 1,
' and PSORT3 chooses between one number per category and one number per section. Pink section
' headings are found again by the colour of column 0, so that colour is part of the logic and not
' only styling.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' nomer is the running top-level number, shared with the caller by reference, so it arrives as
    ''' the last number used and leaves as the number the next output should build on. Each category
    ''' comes as a list object plus its count. A zero count means PVIVKATEGORIA500 is never called
    ''' for that category. The category order comes from PKATEGORIA, not from the order of these
    ''' parameters.
    ''' </summary>
    Sub PVIVOD100(ByRef nomer As Integer, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        ' Any exception in the body ends the method silently. Rows already added to
        ' DataGridView500 stay, and nomer keeps whatever value it had reached.
        Try
            Dim psearchrazdel = ""
            Dim prazdelo As String
            If PSORT2 = "1" Then 'группировка по разделам
                ' This snapshot lets the no-section branch below tell whether a section heading
                ' has already advanced nomer during this call.
                Dim nomer0 As Integer = nomer
                Dim arrayPRAZDEL() As String = PRAZDEL.Split("^")
                ' The order of names in PRAZDELgot sets the order of sections in the output. An
                ' empty entry leads to the path without a pink heading.
                Dim arrayPRAZDELgot() As String = PRAZDELgot.Split("^")
                ' Each name is checked against every earlier entry. For "A^B^A" the third entry
                ' finds a match at index 0, so NNNN becomes 1 and section A is output only once,
                ' at its first position.
                For g = 0 To arrayPRAZDELgot.Length - 1
                    Dim NNNN As Integer = 0
                    For f = 0 To g - 1
                        If arrayPRAZDELgot(g) = arrayPRAZDELgot(f) Then
                            NNNN = 1
                        End If
                    Next f
                    If NNNN = 0 Then
                        ' The staging grid is emptied once per distinct section. Rows therefore
                        ' pile up across all categories of one section but never carry over into
                        ' the next section.
                        DataGridView23.Rows.Clear()
                        prazdelo = arrayPRAZDELgot(g)
                        If prazdelo <> "" Then
                            Try
                                ' When the last row is already a pink heading, the previous
                                ' section produced no items, so that row is overwritten instead of
                                ' adding a new one. With PSORT3 = "0", nomer then keeps its value.
                                ' If section A got heading 4 and had no items, section B reuses
                                ' the same row and is also numbered 4.
                                If DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                                    DataGridView500.Rows.Add()
                                    ' Only in per-section numbering does the heading consume a
                                    ' number. The items below it are then numbered under it, for
                                    ' example 4.1 and 4.2.
                                    If PSORT3 = "0" Then
                                        nomer = nomer + 1
                                    End If
                                End If
                                ' With PSORT3 = "1" the heading stays unnumbered, because each
                                ' category gets its own number further down.
                                If PSORT3 = "0" Then
                                    DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                                End If
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = prazdelo

                                ' Every cell, column 0 included, is painted pink. The checks on
                                ' column 0 above and after the section loop rely on that cell's
                                ' colour to recognise a heading row.
                                For h = 0 To DataGridView500.ColumnCount - 1
                                    DataGridView500.Item(h, DataGridView500.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                                Next h
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                ' The heading row holds no value in columns 8 and 11, so those two
                                ' cells are set to DBNull explicitly.
                                DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                                DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value

                            Catch ex As Exception
                            End Try
                        End If

                        ' Index 0 of the split is never processed, because the loop starts at 1.
                        ' The remaining entries are checked in the order they appear.
                        Dim arrayPKATEGORIA() As String = PKATEGORIA.Split("^")
                        For i = 1 To arrayPKATEGORIA.Length - 1
                            Dim PDANET As Integer = 0 'проверяем, если в данной категории позиции, то выводим подзаголовок

                            ' Each entry can match at most one of the nine names. An entry that
                            ' matches none calls nothing, but if it is the final entry it still
                            ' triggers the output of the staged rows when PSORT3 is not "1".
                            If arrayPKATEGORIA(i) = "Железобетонные элементы" Then
                                If ZHBKol <> 0 Then
                                    ' The current section name is passed along. The rows read from
                                    ' DataGridView23 afterwards are the ones this step is expected
                                    ' to have staged.
                                    PVIVKATEGORIA500(nomer, ZHB, ZHBKol, "Железобетонные элементы", prazdelo)
                                    PDANET = 1
                                End If
                            End If

                            If arrayPKATEGORIA(i) = "Деревянные изделия" Then
                                If DEREVOKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, DEREVO, DEREVOKol, "Деревянные изделия", prazdelo)
                                    PDANET = 1
                                End If
                            End If

                            If arrayPKATEGORIA(i) = "Металлические конструкции" Then
                                If STALKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, STAL, STALKol, "Металлические конструкции", prazdelo)
                                    PDANET = 1
                                End If
                            End If

                            If arrayPKATEGORIA(i) = "Электротехнические изделия и прочее" Then
                                If ELECTROTKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", prazdelo)
                                    PDANET = 1
                                End If
                            End If

                            If arrayPKATEGORIA(i) = "Линейная арматура" Then
                                If ARMKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, ARM, ARMKol, "Линейная арматура", prazdelo)
                                    PDANET = 1
                                End If
                            End If

                            If arrayPKATEGORIA(i) = "Материалы" Then
                                If MATERKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, MATER, MATERKol, "Материалы", prazdelo)
                                    PDANET = 1
                                End If
                            End If

                            If arrayPKATEGORIA(i) = "Стандартные изделия" Then
                                If STANDARTKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, STANDART, STANDARTKol, "Стандартные изделия", prazdelo)
                                    PDANET = 1
                                End If
                            End If

                            If arrayPKATEGORIA(i) = "Инструмент" Then
                                If INSTRUMENTKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", prazdelo)
                                    PDANET = 1
                                End If
                            End If

                            If arrayPKATEGORIA(i) = "Сборочный узел" Then
                                If SBORUZELKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", prazdelo)
                                    PDANET = 1
                                End If
                            End If

                            If arrayPKATEGORIA(i) = "Металлопрокат" Then
                                If MATPROKATKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", prazdelo)
                                    PDANET = 1
                                End If
                            End If
                            'проверяем, есть ли доп сортировка наименование
                            Dim kkkkkk As Integer = 1
                            ' The sort runs again after every category. In per-section numbering
                            ' only the sort after the last category matters, and it orders all of
                            ' the section's staged rows together.
                            If PSORT1 = "1" Then
                                DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            End If
                            ' проверяем выводить 500м в шифрах обозначений
                            If PSORT3 = "1" Then
                                ' PDANET is 1 only when this category had a nonzero count, so
                                ' categories without items add no rows and take no number.
                                If PDANET = 1 Then
                                    For k1 = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView500.Rows.Add()
                                        ' kkkkkk restarts at 1 for each category. With nomer = 5
                                        ' the copied rows read 5.1, 5.2, 5.3 and so on.
                                        DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = nomer & "." & kkkkkk
                                        DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(1, k1).Value
                                        DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Tag = DataGridView23.Item(1, k1).Tag
                                        DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(2, k1).Value
                                        DataGridView500.Item(3, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(3, k1).Value
                                        DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(4, k1).Value
                                        DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(5, k1).Value
                                        DataGridView500.Item(6, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(6, k1).Value
                                        DataGridView500.Item(7, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(7, k1).Value
                                        ' Column 8 is not copied, so it stays as the new row left
                                        ' it.
                                        DataGridView500.Item(9, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(9, k1).Value
                                        ' Under VB comparison rules a Nothing value also equals
                                        ' "". Either way, column 10 becomes "" and column 11 is
                                        ' set to DBNull.
                                        If DataGridView23.Item(10, k1).Value = "" Then
                                            DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = ""
                                            DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(10, k1).Value
                                        End If
                                        kkkkkk = kkkkkk + 1
                                    Next k1
                                    ' The number advances only when rows were actually copied, so
                                    ' the next category or section starts on a fresh number.
                                    If DataGridView23.Rows.Count <> 0 Then
                                        nomer = nomer + 1
                                    End If
                                End If
                            Else ' если не выводить
                                ' если последняя группы, то выводим все что в grid23
                                If i = arrayPKATEGORIA.Length - 1 Then
                                    ' Inside a named section the pink heading already stands above
                                    ' the items. The yellow "Спецификация ВЛ:" heading is added
                                    ' only when there is no section name. It takes the current
                                    ' number, or the next one once a section heading has taken it.
                                    If DataGridView23.RowCount <> 0 And prazdelo = "" Then 'проверяем есть ли разделы
                                        ' For example, with nomer0 = 3 and an earlier section
                                        ' heading that moved nomer to 4, the yellow heading takes
                                        ' 5. If no heading had taken a number, it takes 3.
                                        If nomer <> nomer0 Then nomer = nomer + 1
                                        ' A failure while building the yellow heading is
                                        ' swallowed, and the item rows below are still copied.
                                        Try
                                            DataGridView500.Rows.Add()
                                            DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                            DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                                            DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value

                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' This copy runs only on the last category pass, so it takes
                                    ' every row staged for the section, across all its categories.
                                    ' The rows are numbered 1 to N under a single nomer, for
                                    ' example 4.1 to 4.7 below section heading 4.
                                    For k1 = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView500.Rows.Add()
                                        DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = nomer & "." & kkkkkk
                                        DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(1, k1).Value
                                        DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Tag = DataGridView23.Item(1, k1).Tag
                                        DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(2, k1).Value
                                        DataGridView500.Item(3, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(3, k1).Value
                                        DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(4, k1).Value
                                        DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(5, k1).Value
                                        DataGridView500.Item(6, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(6, k1).Value
                                        DataGridView500.Item(7, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(7, k1).Value
                                        DataGridView500.Item(9, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(9, k1).Value
                                        If DataGridView23.Item(10, k1).Value = "" Then
                                            DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = ""
                                            DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(10, k1).Value
                                        End If
                                        kkkkkk = kkkkkk + 1
                                    Next k1
                                End If
                            End If
                        Next i
                    End If
                Next g
                ' A pink row left at the end is a heading whose section produced no items, so it
                ' is removed. This reads column 0, which only pink headings colour, so yellow
                ' headings are never taken for it.
                If DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    DataGridView500.Rows.RemoveAt(DataGridView500.Rows.Count - 1)
                End If
            Else 'без разделов
                ' In this branch the staging grid is cleared only once. Rows from all categories
                ' accumulate in it for the whole call.
                DataGridView23.Rows.Clear()
                Dim arrayPKATEGORIA() As String = PKATEGORIA.Split("^")
                For i = 1 To arrayPKATEGORIA.Length - 1
                    Dim PDANET As Integer = 0 'проверяем, если в данной категории позиции, то выводим подзаголовок

                    If arrayPKATEGORIA(i) = "Железобетонные элементы" Then
                        If ZHBKol <> 0 Then
                            ' An empty section name is passed here, since this branch does no
                            ' grouping.
                            PVIVKATEGORIA500(nomer, ZHB, ZHBKol, "Железобетонные элементы", psearchrazdel)
                            PDANET = 1
                        End If
                    End If

                    If arrayPKATEGORIA(i) = "Деревянные изделия" Then
                        If DEREVOKol <> 0 Then
                            PVIVKATEGORIA500(nomer, DEREVO, DEREVOKol, "Деревянные изделия", psearchrazdel)
                            PDANET = 1
                        End If
                    End If

                    If arrayPKATEGORIA(i) = "Металлические конструкции" Then
                        If STALKol <> 0 Then
                            PVIVKATEGORIA500(nomer, STAL, STALKol, "Металлические конструкции", psearchrazdel)
                            PDANET = 1
                        End If
                    End If

                    If arrayPKATEGORIA(i) = "Электротехнические изделия и прочее" Then
                        If ELECTROTKol <> 0 Then
                            PVIVKATEGORIA500(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", psearchrazdel)
                            PDANET = 1
                        End If
                    End If

                    If arrayPKATEGORIA(i) = "Линейная арматура" Then
                        If ARMKol <> 0 Then
                            PVIVKATEGORIA500(nomer, ARM, ARMKol, "Линейная арматура", psearchrazdel)
                            PDANET = 1
                        End If
                    End If

                    If arrayPKATEGORIA(i) = "Материалы" Then
                        If MATERKol <> 0 Then
                            PVIVKATEGORIA500(nomer, MATER, MATERKol, "Материалы", psearchrazdel)
                            PDANET = 1
                        End If
                    End If

                    If arrayPKATEGORIA(i) = "Стандартные изделия" Then
                        If STANDARTKol <> 0 Then
                            PVIVKATEGORIA500(nomer, STANDART, STANDARTKol, "Стандартные изделия", psearchrazdel)
                            PDANET = 1
                        End If
                    End If

                    If arrayPKATEGORIA(i) = "Инструмент" Then
                        If INSTRUMENTKol <> 0 Then
                            PVIVKATEGORIA500(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", psearchrazdel)
                            PDANET = 1
                        End If
                    End If

                    If arrayPKATEGORIA(i) = "Сборочный узел" Then
                        If SBORUZELKol <> 0 Then
                            PVIVKATEGORIA500(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", psearchrazdel)
                            PDANET = 1
                        End If
                    End If

                    If arrayPKATEGORIA(i) = "Металлопрокат" Then
                        If MATPROKATKol <> 0 Then
                            PVIVKATEGORIA500(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", psearchrazdel)
                            PDANET = 1
                        End If
                    End If
                    'проверяем, есть ли доп сортировка наименование
                    Dim kkkkkk As Integer = 1
                    ' As in the section branch, the sort after the final category covers every
                    ' staged row when a single flush happens.
                    If PSORT1 = "1" Then
                        DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                    End If
                    ' проверяем выводить 500м в шифрах обозначений
                    If PSORT3 = "1" Then
                        ' In per-category numbering each category with a nonzero count gets the
                        ' next number, and its rows are numbered nomer.1, nomer.2 and so on.
                        If PDANET = 1 Then
                            For k1 = 0 To DataGridView23.Rows.Count - 1
                                DataGridView500.Rows.Add()
                                DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = nomer & "." & kkkkkk
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(1, k1).Value
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Tag = DataGridView23.Item(1, k1).Tag
                                DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(2, k1).Value
                                DataGridView500.Item(3, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(3, k1).Value
                                DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(4, k1).Value
                                DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(5, k1).Value
                                DataGridView500.Item(6, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(6, k1).Value
                                DataGridView500.Item(7, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(7, k1).Value
                                DataGridView500.Item(9, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(9, k1).Value
                                If DataGridView23.Item(10, k1).Value = "" Then
                                    DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = ""
                                    DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(10, k1).Value
                                End If
                                kkkkkk = kkkkkk + 1
                            Next k1
                            ' Here the number advances whenever the category's count was nonzero,
                            ' without checking whether DataGridView23 held any rows. The section
                            ' branch does check that.
                            nomer = nomer + 1
                        End If
                    Else ' если не выводить
                        ' если последняя группы, то выводим все что в grid23
                        If i = arrayPKATEGORIA.Length - 1 Then
                            ' The yellow heading takes the current nomer unchanged, and the items
                            ' share it. With nomer = 1 the output is heading "1" followed by 1.1,
                            ' 1.2 and so on, and nomer stays at 1 on return.
                            If DataGridView23.RowCount <> 0 Then
                                Try
                                    DataGridView500.Rows.Add()
                                    DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                                    DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                    DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                                    DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                                    DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value

                                Catch ex As Exception
                                End Try
                            End If
                            ' The flush happens once, on the last category entry. It copies every
                            ' staged row with the same column mapping as above: columns 1 to 7 and
                            ' 9 to 10, the Tag of column 1, and DBNull in column 11 when column 10
                            ' is empty.
                            For k1 = 0 To DataGridView23.Rows.Count - 1
                                DataGridView500.Rows.Add()
                                DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = nomer & "." & kkkkkk
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(1, k1).Value
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Tag = DataGridView23.Item(1, k1).Tag
                                DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(2, k1).Value
                                DataGridView500.Item(3, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(3, k1).Value
                                DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(4, k1).Value
                                DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(5, k1).Value
                                DataGridView500.Item(6, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(6, k1).Value
                                DataGridView500.Item(7, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(7, k1).Value
                                DataGridView500.Item(9, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(9, k1).Value
                                If DataGridView23.Item(10, k1).Value = "" Then
                                    DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = ""
                                    DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(10, k1).Value
                                End If
                                kkkkkk = kkkkkk + 1
                            Next k1
                        End If
                    End If
                Next i
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
