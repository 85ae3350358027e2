' Builds a numbered specification in DataGridView13 from item tables, one per category, each
' passed with its own count of used rows. For each category it calls VIVKATEGORIA, then copies
' whatever rows DataGridView23 holds into the output grid. The form's SORT2, SORT3 and SORT1
' strings choose the layout. SORT2 = "1" groups output under the distinct section names in
' RAZDELgot, SORT3 = "1" copies and numbers each category as soon as it is processed, and SORT1 =
' "1" sorts the scratch rows by column 1 before copying. KATEGORIA, split on "^" with its first
' element skipped, sets which categories are produced and in what order, and the running number
' nomer is passed by reference so the caller and VIVKATEGORIA share it.
Imports System.Xml.Serialization
Imports System.Data.Sql
Imports System.Drawing.Text
Imports System.Net.Mail
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.CodeDom.Compiler
Imports System.Linq
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class Form2
    Inherits Form


    ''' <summary>
    ''' Only PROCHKATEG is read directly here: it is a two-dimensional table whose column 13 holds a
    ''' category name and whose columns 0 to 12 hold item data. The other Object arguments are
    ''' passed on to VIVKATEGORIA unread, and a count of zero stops its table from being passed at
    ''' all.
    ''' </summary>
    Public Sub VIVOD1(ByRef nomer As Integer, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer, ByRef PROCHKATEG As Object, ByRef PROCHKATEGkol As Integer)
        ' Any exception, such as an out-of-range grid or table index, ends the whole method here
        ' with no message. Rows already added to DataGridView13 and changes already made to nomer
        ' stay as they are.
        Try
            Dim bygotovka_ As String = ""
            Dim name_ As String = ""
            Dim toast() As String
            Dim toift() As String
            Dim i_, j_, ii_, jj_ As Integer
            Dim kategoria_() As String
            Dim ii, iii, v, kkk As Integer
            Dim kol_row_PROCHKATEG As Integer

            ' Sectioned layout: the category pass below runs once for each distinct section name,
            ' each under its own pink header row.
            If SORT2 = "1" Then
                ' nomer0 records the counter at entry so the title logic further down can tell
                ' whether any number has been used since.
                Dim nomer0 As Integer = nomer

                toast = RAZDEL.Split("^")
                ' Section names are separated by "^". An empty RAZDELgot still yields one empty
                ' name, which gives a single pass with no header.
                toift = RAZDELgot.Split("^")
                ' A name that appears earlier in the list is skipped, so "A^B^A" gives two passes,
                ' A then B. Each entry rescans all earlier ones, so the cost grows with the square
                ' of the list length.
                For i_ = 0 To toift.Length - 1
                    v = 0
                    For jj_ = 0 To i_ - 1
                        If toift(i_) = toift(jj_) Then v = 1
                    Next
                    If v = 0 Then

                        ' This method empties the scratch grid only here, once per section, so
                        ' within one section it keeps rows across category passes.
                        DataGridView23.Rows.Clear()
                        name_ = toift(i_)

                        ' An empty name adds no header; its rows can later be placed under the
                        ' "Спецификация ВЛ:" title instead.
                        If name_ <> "" Then
                            Try
                                ' A pink last row is a header whose section produced no rows. It
                                ' is overwritten instead of being followed by a new header, and
                                ' with SORT3 = "0" it keeps the current number, so the empty
                                ' section leaves no gap. If the grid has no rows, the index -1
                                ' throws and the catch skips the header.
                                If DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                                    DataGridView13.Rows.Add()
                                    ' Headers get a number only when SORT3 is "0"; in the
                                    ' per-category mode the numbers go to category groups instead.
                                    If SORT3 = "0" Then nomer += 1
                                End If
                                If SORT3 = "0" Then DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                                DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = name_
                                ' The whole row is painted pink, and that colour in column 0 is
                                ' what the check above and the clean-up at the end use to
                                ' recognise a header.
                                For jj_ = 0 To DataGridView13.ColumnCount - 1
                                    DataGridView13.Item(jj_, DataGridView13.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                                DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                            Catch ex As Exception
                            End Try
                        End If
                        ' Element 0 of the split is skipped, so the loop starts at 1, and a
                        ' KATEGORIA with no "^" produces no category pass at all.
                        kategoria_ = KATEGORIA.Split("^")
                        For ii_ = 1 To kategoria_.Length - 1
                            ' iii records whether this category led to a VIVKATEGORIA call. It
                            ' decides whether the PROCHKATEG search runs and, under SORT3 = "1",
                            ' whether rows are copied.
                            iii = 0
                            ' Each of the nine named categories has its own table and count,
                            ' matched by exact string equality. If a matched name has a zero
                            ' count, iii stays 0, so that name still reaches the PROCHKATEG search
                            ' below.
                            If kategoria_(ii_) = "Железобетонные элементы" Then
                                If ZHBKol <> 0 Then
                                    ' nomer is passed by reference, so any change VIVKATEGORIA
                                    ' makes to it carries into the numbering done here.
                                    VIVKATEGORIA(nomer, ZHB, ZHBKol, "Железобетонные элементы", name_)
                                    iii = 1
                                End If
                            End If
                            If kategoria_(ii_) = "Деревянные изделия" Then
                                If DEREVOKol <> 0 Then
                                    VIVKATEGORIA(nomer, DEREVO, DEREVOKol, "Деревянные изделия", name_)
                                    iii = 1
                                End If
                            End If
                            If kategoria_(ii_) = "Металлические конструкции" Then
                                If STALKol <> 0 Then
                                    VIVKATEGORIA(nomer, STAL, STALKol, "Металлические конструкции", name_)
                                    iii = 1
                                End If
                            End If
                            If kategoria_(ii_) = "Электротехнические изделия и прочее" Then
                                If ELECTROTKol <> 0 Then
                                    VIVKATEGORIA(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", name_)
                                    iii = 1
                                End If
                            End If
                            If kategoria_(ii_) = "Линейная арматура" Then
                                If ARMKol <> 0 Then
                                    VIVKATEGORIA(nomer, ARM, ARMKol, "Линейная арматура", name_)
                                    iii = 1
                                End If
                            End If
                            If kategoria_(ii_) = "Материалы" Then
                                If MATERKol <> 0 Then
                                    VIVKATEGORIA(nomer, MATER, MATERKol, "Материалы", name_)
                                    iii = 1
                                End If
                            End If
                            If kategoria_(ii_) = "Стандартные изделия" Then
                                If STANDARTKol <> 0 Then
                                    VIVKATEGORIA(nomer, STANDART, STANDARTKol, "Стандартные изделия", name_)
                                    iii = 1
                                End If
                            End If
                            If kategoria_(ii_) = "Инструмент" Then
                                If INSTRUMENTKol <> 0 Then
                                    VIVKATEGORIA(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", name_)
                                    iii = 1
                                End If
                            End If
                            If kategoria_(ii_) = "Сборочный узел" Then
                                If SBORUZELKol <> 0 Then
                                    VIVKATEGORIA(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", name_)
                                    iii = 1
                                End If
                            End If
                            If kategoria_(ii_) = "Металлопрокат" Then
                                If MATPROKATKol <> 0 Then
                                    VIVKATEGORIA(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", name_)
                                    iii = 1
                                End If
                            End If
                            ' For names not handled above, the rows of PROCHKATEG whose column 13
                            ' equals the category name are gathered into a fresh table.
                            If iii = 0 Then
                                If PROCHKATEGkol <> 0 Then
                                    ' The buffer holds at most 1001 rows (indices 0 to 1000) and
                                    ' 13 columns. A 1002nd match raises an index error that the
                                    ' outer Catch absorbs, which ends the method.
                                    Dim myVariantTable(1000, 12) As String
                                    Dim myVariantTable_row As Integer = 0
                                    For kol_row_PROCHKATEG = 0 To PROCHKATEGkol - 1
                                        If PROCHKATEG(kol_row_PROCHKATEG, 13) = kategoria_(ii_) Then
                                            For kkk = 0 To 12
                                                ' Only columns 0 to 12 are copied, so column 13, the
                                                ' category name, does not go into the table passed
                                                ' on.
                                                myVariantTable(myVariantTable_row, kkk) = PROCHKATEG(kol_row_PROCHKATEG, kkk)
                                            Next
                                            myVariantTable_row += 1
                                        End If
                                    Next
                                    ' If no row matched, nothing is passed on and iii stays 0, so
                                    ' under SORT3 = "1" this category adds nothing.
                                    If myVariantTable_row <> 0 Then
                                        VIVKATEGORIA(nomer, myVariantTable, myVariantTable_row, kategoria_(ii_), name_)
                                        iii = 1
                                    End If
                                End If

                            End If
                            ' iiii restarts at 1 for every category pass and forms the part after
                            ' the dot, so items read nomer.1, nomer.2 and so on.
                            Dim iiii As Integer = 1
                            ' Sorting happens before copying, so the output order and the .N
                            ' suffixes follow column 1. With SORT1 other than "1", rows keep the
                            ' order they were added in.
                            If SORT1 = "1" Then DataGridView23.Sort(Me.DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            If SORT3 = "1" Then  '"Сортировка по Узлам"
                                ' In this mode each category that led to a VIVKATEGORIA call is
                                ' copied at once as its own numbered group.
                                If iii = 1 Then
                                    For kk_ As Integer = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView13.Rows.Add()
                                        ' With nomer = 4 and three scratch rows, the output rows
                                        ' are numbered 4.1, 4.2 and 4.3.
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & iiii
                                        ' Columns 1 to 7 and 9 are copied as they are, and column
                                        ' 8 is left unset on item rows.
                                        DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(1, kk_).Value
                                        DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(2, kk_).Value
                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(3, kk_).Value
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(4, kk_).Value
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(5, kk_).Value
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(6, kk_).Value
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(7, kk_).Value
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(9, kk_).Value
                                        ' Under VB's late-bound comparison a Nothing value also
                                        ' equals "". So a blank column 10 is written as "" and
                                        ' column 11 is set to DBNull.Value; otherwise column 11 is
                                        ' left as the new row had it.
                                        If DataGridView23.Item(10, kk_).Value = "" Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(10, kk_).Value
                                        End If
                                        ' Column 13 is copied in its own Try, so a missing column
                                        ' or a failing value skips only that cell, not the rest of
                                        ' the row or the output.
                                        Try
                                            DataGridView13.Item(13, DataGridView13.RowCount - 1).Value = DataGridView23.Item(13, kk_).Value
                                        Catch ex As Exception
                                        End Try
                                        iiii += 1
                                    Next
                                    ' The counter moves on only when rows were actually copied, so
                                    ' a category that produced nothing uses no number.
                                    If DataGridView23.Rows.Count <> 0 Then nomer += 1
                                End If
                            Else
                                ' Without per-category copying, all rows gathered for the section
                                ' are copied in one block, after the last category has run.
                                If ii_ = kategoria_.Length - 1 Then
                                    ' The title "Спецификация ВЛ:" is added only when there is no
                                    ' section name and rows exist. It takes nomer, or the next
                                    ' number once a section header has taken nomer, so the title
                                    ' and its items share one number.
                                    If DataGridView23.RowCount <> 0 And name_ = "" Then
                                        If nomer <> nomer0 Then nomer += 1
                                        Try
                                            DataGridView13.Rows.Add()
                                            DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                            DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' All items of the section share the number current after the
                                    ' category calls. With SORT3 = "0" and nomer at 2 when section
                                    ' B starts, B's header gets 3, and its items get 3.1, 3.2 and
                                    ' so on, unless VIVKATEGORIA moved nomer.
                                    For kk_ As Integer = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & iiii
                                        DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(1, kk_).Value
                                        DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(2, kk_).Value
                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(3, kk_).Value
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(4, kk_).Value
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(5, kk_).Value
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(6, kk_).Value
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(7, kk_).Value
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(9, kk_).Value
                                        ' Blank values in column 10 are handled as in the
                                        ' per-category branch, with column 11 set to DBNull.Value.
                                        If DataGridView23.Item(10, kk_).Value = "" Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(10, kk_).Value
                                        End If
                                        Try
                                            ' As above, a failure on column 13 skips only that
                                            ' cell.
                                            DataGridView13.Item(13, DataGridView13.RowCount - 1).Value = DataGridView23.Item(13, kk_).Value
                                        Catch ex As Exception
                                        End Try
                                        iiii += 1
                                    Next

                                End If

                            End If
                        Next

                    End If
                Next
                ' After all sections, a pink last row is a header with nothing under it, including
                ' a reused header that stayed empty, so it is removed. On an empty grid the index
                ' -1 throws, and the outer Catch absorbs it at the very end of the work.
                If DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Then DataGridView13.Rows.RemoveAt(DataGridView13.Rows.Count - 1)
            Else
                ' Unsectioned layout: one pass over the categories with an empty section name and
                ' no header rows, emptying the scratch grid only once for the whole pass.
                DataGridView23.Rows.Clear()
                kategoria_ = KATEGORIA.Split("^")
                For ii_ = 1 To kategoria_.Length - 1
                    iii = 0
                    If kategoria_(ii_) = "Железобетонные элементы" Then
                        If ZHBKol <> 0 Then
                            ' bygotovka_ is always "" here, so every VIVKATEGORIA call in this
                            ' branch gets an empty section name.
                            VIVKATEGORIA(nomer, ZHB, ZHBKol, "Железобетонные элементы", bygotovka_)
                            iii = 1
                        End If
                    End If
                    If kategoria_(ii_) = "Деревянные изделия" Then
                        If DEREVOKol <> 0 Then
                            VIVKATEGORIA(nomer, DEREVO, DEREVOKol, "Деревянные изделия", bygotovka_)
                            iii = 1
                        End If
                    End If
                    If kategoria_(ii_) = "Металлические конструкции" Then
                        If STALKol <> 0 Then
                            VIVKATEGORIA(nomer, STAL, STALKol, "Металлические конструкции", bygotovka_)
                            iii = 1
                        End If
                    End If
                    If kategoria_(ii_) = "Электротехнические изделия и прочее" Then
                        If ELECTROTKol <> 0 Then
                            VIVKATEGORIA(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", bygotovka_)
                            iii = 1
                        End If
                    End If
                    If kategoria_(ii_) = "Линейная арматура" Then
                        If ARMKol <> 0 Then
                            VIVKATEGORIA(nomer, ARM, ARMKol, "Линейная арматура", bygotovka_)
                            iii = 1
                        End If
                    End If
                    If kategoria_(ii_) = "Материалы" Then
                        If MATERKol <> 0 Then
                            VIVKATEGORIA(nomer, MATER, MATERKol, "Материалы", bygotovka_)
                            iii = 1
                        End If
                    End If
                    If kategoria_(ii_) = "Стандартные изделия" Then
                        If STANDARTKol <> 0 Then
                            VIVKATEGORIA(nomer, STANDART, STANDARTKol, "Стандартные изделия", bygotovka_)
                            iii = 1
                        End If
                    End If
                    If kategoria_(ii_) = "Инструмент" Then
                        If INSTRUMENTKol <> 0 Then
                            VIVKATEGORIA(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", bygotovka_)
                            iii = 1
                        End If
                    End If
                    If kategoria_(ii_) = "Сборочный узел" Then
                        If SBORUZELKol <> 0 Then
                            VIVKATEGORIA(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", bygotovka_)
                            iii = 1
                        End If
                    End If
                    If kategoria_(ii_) = "Металлопрокат" Then
                        If MATPROKATKol <> 0 Then
                            VIVKATEGORIA(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", bygotovka_)
                            iii = 1
                        End If
                    End If
                    ' Same PROCHKATEG search, column 13 match and 1001-row buffer limit as in the
                    ' sectioned branch.
                    If iii = 0 Then
                        If PROCHKATEGkol <> 0 Then
                            Dim myVariantTable(1000, 12) As String
                            Dim myVariantTable_row As Integer = 0
                            For kol_row_PROCHKATEG = 0 To PROCHKATEGkol - 1
                                If PROCHKATEG(kol_row_PROCHKATEG, 13) = kategoria_(ii_) Then
                                    For kkk = 0 To 12
                                        myVariantTable(myVariantTable_row, kkk) = PROCHKATEG(kol_row_PROCHKATEG, kkk)
                                    Next
                                    myVariantTable_row += 1
                                End If
                            Next
                            If myVariantTable_row <> 0 Then
                                ' name_ is still "" in this branch, so this call also gets an
                                ' empty section name.
                                VIVKATEGORIA(nomer, myVariantTable, myVariantTable_row, kategoria_(ii_), name_)
                                iii = 1
                            End If
                        End If

                    End If
                    Dim iiii As Integer = 1
                    ' Rows are sorted by column 1 only when SORT1 is "1", and always before they
                    ' are copied.
                    If SORT1 = "1" Then DataGridView23.Sort(Me.DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                    If SORT3 = "1" Then  '"Сортировка по Узлам"
                        If iii = 1 Then
                            ' Each category that led to a VIVKATEGORIA call is copied at once,
                            ' numbered nomer.1, nomer.2 and so on.
                            For kk_ As Integer = 0 To DataGridView23.Rows.Count - 1
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & iiii
                                DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(1, kk_).Value
                                DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(2, kk_).Value
                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(3, kk_).Value
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(4, kk_).Value
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(5, kk_).Value
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(6, kk_).Value
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(7, kk_).Value
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(9, kk_).Value
                                ' A blank or Nothing column 10 becomes "" and sets column 11 to
                                ' DBNull.Value, as in the other branches.
                                If DataGridView23.Item(10, kk_).Value = "" Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(10, kk_).Value
                                End If
                                Try
                                    DataGridView13.Item(13, DataGridView13.RowCount - 1).Value = DataGridView23.Item(13, kk_).Value
                                Catch ex As Exception
                                End Try
                                iiii += 1
                            Next

                            ' Unlike the sectioned branch, nomer advances after every category
                            ' that led to a VIVKATEGORIA call, even when the scratch grid ended up
                            ' with no rows.
                            nomer += 1
                        End If
                    Else
                        ' Otherwise the whole collection is copied once, after the last category
                        ' in KATEGORIA has run.
                        If ii_ = kategoria_.Length - 1 Then
                            ' Here the yellow "Спецификация ВЛ:" title is added whenever there are
                            ' rows, and it takes nomer as it stands, with no nomer0 check.
                            If DataGridView23.RowCount <> 0 Then
                                Try
                                    DataGridView13.Rows.Add()
                                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Catch ex As Exception
                                End Try
                            End If
                            For kk_ As Integer = 0 To DataGridView23.Rows.Count - 1
                                DataGridView13.Rows.Add()
                                ' Items follow the title under the same number: with nomer = 1,
                                ' the title reads 1 and the items 1.1, 1.2 and so on.
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & iiii
                                DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(1, kk_).Value
                                DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(2, kk_).Value
                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(3, kk_).Value
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(4, kk_).Value
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(5, kk_).Value
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(6, kk_).Value
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(7, kk_).Value
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(9, kk_).Value
                                ' Blank column 10 handling matches the branches above.
                                If DataGridView23.Item(10, kk_).Value = "" Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = DataGridView23.Item(10, kk_).Value
                                End If
                                Try
                                    ' A failure on column 13 skips only that cell, not the
                                    ' remaining rows.
                                    DataGridView13.Item(13, DataGridView13.RowCount - 1).Value = DataGridView23.Item(13, kk_).Value
                                Catch ex As Exception
                                End Try
                                iiii += 1
                            Next
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub


End Class
