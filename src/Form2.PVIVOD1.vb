' Writes numbered specification rows into DataGridView5 from item groups passed in as one Object
' and one count per category, numbering each item as "group.item". PKATEGORIA sets the order of
' the categories. For each listed category with a nonzero count, PVIVKATEGORIA is called, and the
' rows then held in the staging grid DataGridView23 are optionally sorted and copied column by
' column into DataGridView5. When PSORT2 = "1", the output is first split into the distinct
' section names of PRAZDELgot, each with a pink header row; when PSORT3 = "1", each category gets
' its own group number instead of sharing one. The running group number travels in the ByRef
' nomer, so the caller sees where numbering stopped, and a pink last row marks a section header
' that has no items yet.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Staging grid between PVIVKATEGORIA and DataGridView5: this code clears it, optionally sorts
    ''' it by column 1, and copies its columns 1 to 7, 9 and 10, plus the Tag of column 1, into new
    ''' DataGridView5 rows.
    ''' </summary>
    Friend WithEvents DataGridView23 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' nomer is the current group number, passed ByRef here and into PVIVKATEGORIA, so every
    ''' increment is visible to the caller. Each category arrives as an Object with a matching
    ''' count, and a count of 0 skips that category's PVIVKATEGORIA call even when PKATEGORIA lists
    ''' it.
    ''' </summary>
    Public Sub PVIVOD1(ByRef nomer As Integer, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        ' Any exception ends the method silently, leaving the rows already added to DataGridView5
        ' and the value nomer had reached at that point.
        Try
            ' spotrprom stays empty and is passed as the section name when PSORT2 is not "1"; raz
            ' holds the section name currently being written.
            Dim spotrprom As String = ""
            Dim raz As String = ""
            If PSORT2 = "1" Then
                ' nomer0 keeps the incoming number, so the yellow-header step can tell whether a
                ' numbered pink section header has already advanced nomer.
                Dim nomer0 As Integer = nomer
                Dim parraz() As String = PRAZDEL.Split(New Char() {CType("^", Char)})
                ' Section names come from PRAZDELgot split on "^"; an empty PRAZDELgot yields one
                ' empty name, which runs the section loop once with no pink header.
                Dim parrazgot() As String = PRAZDELgot.Split(New Char() {CType("^", Char)})
                For i As Integer = 0 To parrazgot.Length - 1
                    Dim skip As Integer = 0
                    ' A name is handled only at its first position: for "A^B^A", index 2 matches
                    ' index 0 and is skipped, so only A and B get sections.
                    For m As Integer = 0 To i - 1
                        If parrazgot(i) = parrazgot(m) Then
                            skip = 1
                        End If
                    Next

                    If skip = 0 Then
                        ' The staging grid is cleared once per section and not between the
                        ' categories of that section.
                        DataGridView23.Rows.Clear()
                        raz = parrazgot(i)
                        If raz <> "" Then
                            'формируем разделы
                            Try
                                ' A last row that is already pink is a section header left without
                                ' items, so it is reused and overwritten instead of adding a
                                ' second header, and nomer does not advance again. With no rows in
                                ' DataGridView5 the index is -1, the call throws, and the Catch
                                ' skips the header.
                                If Not (DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)) Then
                                    DataGridView5.Rows.Add()
                                    ' With PSORT3 = "0" the section header carries the group
                                    ' number: incoming nomer 3 gives a header numbered 4 and items
                                    ' 4.1, 4.2 and so on. With any other PSORT3 the header gets no
                                    ' number here.
                                    If PSORT3 = "0" Then
                                        nomer += 1
                                    End If
                                End If

                                If PSORT3 = "0" Then
                                    DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                                End If
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = raz
                                ' The whole row turns pink, and pink in column 0 is what the reuse
                                ' check above and the cleanup after the section loop look for.
                                For v As Integer = 0 To DataGridView5.ColumnCount - 1
                                    DataGridView5.Item(v, DataGridView5.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                ' Columns 8 and 11 of a header row are set to DBNull rather than
                                ' left as the new row's defaults.
                                DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                                DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                            Catch ex As Exception

                            End Try
                        End If

                        ' Categories are matched by exact name in the order PKATEGORIA lists them.
                        ' Index 0, the text before the first "^", is never examined, so a
                        ' PKATEGORIA without any "^" runs no category and writes no item rows.
                        Dim parrka() As String = PKATEGORIA.Split(New Char() {CType("^", Char)})
                        For k As Integer = 1 To parrka.Length - 1
                            Dim skipper As Integer = 0

                            ' At most one name matches a given position; skipper records that
                            ' PVIVKATEGORIA was called for it, which the per-category numbering
                            ' requires before copying.
                            If parrka(k) = "Железобетонные элементы" Then
                                If ZHBKol <> 0 Then
                                    PVIVKATEGORIA(nomer, ZHB, ZHBKol, "Железобетонные элементы", raz)
                                    skipper = 1
                                End If
                            End If
                            If parrka(k) = "Деревянные изделия" Then
                                If DEREVOKol <> 0 Then
                                    PVIVKATEGORIA(nomer, DEREVO, DEREVOKol, "Деревянные изделия", raz)
                                    skipper = 1
                                End If
                            End If
                            If parrka(k) = "Металлические конструкции" Then
                                If STALKol <> 0 Then
                                    PVIVKATEGORIA(nomer, STAL, STALKol, "Металлические конструкции", raz)
                                    skipper = 1
                                End If
                            End If
                            If parrka(k) = "Электротехнические изделия и прочее" Then
                                If ELECTROTKol <> 0 Then
                                    PVIVKATEGORIA(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", raz)
                                    skipper = 1
                                End If
                            End If
                            If parrka(k) = "Линейная арматура" Then
                                If ARMKol <> 0 Then
                                    PVIVKATEGORIA(nomer, ARM, ARMKol, "Линейная арматура", raz)
                                    skipper = 1
                                End If
                            End If
                            If parrka(k) = "Материалы" Then
                                If MATERKol <> 0 Then
                                    PVIVKATEGORIA(nomer, MATER, MATERKol, "Материалы", raz)
                                    skipper = 1
                                End If
                            End If
                            If parrka(k) = "Стандартные изделия" Then
                                If STANDARTKol <> 0 Then
                                    PVIVKATEGORIA(nomer, STANDART, STANDARTKol, "Стандартные изделия", raz)
                                    skipper = 1
                                End If
                            End If
                            If parrka(k) = "Инструмент" Then
                                If INSTRUMENTKol <> 0 Then
                                    PVIVKATEGORIA(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", raz)
                                    skipper = 1
                                End If
                            End If
                            If parrka(k) = "Сборочный узел" Then
                                If SBORUZELKol <> 0 Then
                                    PVIVKATEGORIA(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", raz)
                                    skipper = 1
                                End If
                            End If
                            If parrka(k) = "Металлопрокат" Then
                                If MATPROKATKol <> 0 Then
                                    PVIVKATEGORIA(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", raz)
                                    skipper = 1
                                End If
                            End If

                            ' ok is the item number within the current group and restarts at 1 at
                            ' every category position.
                            Dim ok As Integer = 1
                            ' Sorting by column 1 happens after each category position, so the
                            ' staging rows are reordered before any copy that follows.
                            If PSORT1 = "1" Then
                                DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            End If
                            ' With PSORT3 = "1", each called category forms its own group: nomer 5
                            ' with three staged rows gives 5.1, 5.2, 5.3 and leaves nomer at 6.
                            If PSORT3 = "1" Then
                                If skipper = 1 Then
                                    For p As Integer = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView5.Rows.Add()
                                        ' Column 0 joins the group and item numbers as text.
                                        ' Column 8 is never copied from the staging grid.
                                        DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = nomer & "." & ok
                                        DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(1, p).Value
                                        DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Tag = DataGridView23.Item(1, p).Tag
                                        DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(2, p).Value
                                        DataGridView5.Item(3, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(3, p).Value
                                        DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(4, p).Value
                                        DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(5, p).Value
                                        DataGridView5.Item(6, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(6, p).Value
                                        DataGridView5.Item(7, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(7, p).Value
                                        DataGridView5.Item(9, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(9, p).Value
                                        ' An empty column 10 is written as "" together with DBNull
                                        ' in column 11; a non-empty value is copied, and column 11
                                        ' keeps whatever the new row holds.
                                        If DataGridView23.Item(10, p).Value = "" Then
                                            DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = ""
                                            DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(10, p).Value
                                        End If
                                        ok += 1
                                    Next
                                    ' Here nomer advances only when rows were copied, so a call
                                    ' that left the staging grid empty does not use up a number.
                                    If DataGridView23.Rows.Count <> 0 Then nomer += 1
                                End If
                            Else
                                ' Otherwise the categories of the section are only collected, and
                                ' everything is written once, at the last category position, so
                                ' the whole section shares one group number.
                                If k = parrka.Length - 1 Then
                                    ' The yellow "Спецификация ВЛ:" header is added only when no
                                    ' section name applies. A named section already has its pink
                                    ' header. It takes nomer, or the next number once a pink
                                    ' header has taken nomer, so its items read nomer.1, nomer.2.
                                    If (DataGridView23.RowCount <> 0) And (raz = "") Then
                                        ' Example: with nomer0 = 2 and no numbered pink header
                                        ' yet, nomer is still 2 and the yellow header shows 2; if
                                        ' a numbered section had moved nomer to 3, this step moves
                                        ' it to 4 so the header does not repeat 3.
                                        If nomer <> nomer0 Then nomer += 1
                                        Try
                                            ' Yellow is applied to column 1 only, not to the whole
                                            ' row like the pink section header, so column 0 is
                                            ' never taken for an empty section header later.
                                            DataGridView5.Rows.Add()
                                            DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.BackColor = Color.Yellow
                                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                            DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                                            DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    ' The items follow either the yellow header or, when raz is
                                    ' set, the pink section header, all numbered under the same
                                    ' nomer; this path does not advance nomer afterwards.
                                    For p As Integer = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView5.Rows.Add()
                                        DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = nomer & "." & ok
                                        DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(1, p).Value
                                        DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Tag = DataGridView23.Item(1, p).Tag
                                        DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(2, p).Value
                                        DataGridView5.Item(3, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(3, p).Value
                                        DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(4, p).Value
                                        DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(5, p).Value
                                        DataGridView5.Item(6, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(6, p).Value
                                        DataGridView5.Item(7, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(7, p).Value
                                        DataGridView5.Item(9, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(9, p).Value
                                        If DataGridView23.Item(10, p).Value = "" Then
                                            DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = ""
                                            DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(10, p).Value
                                        End If
                                        ok += 1
                                    Next
                                End If
                            End If
                        Next
                    End If
                Next

                ' A pink last row means the final section got no items, so its header is removed.
                ' With an empty DataGridView5 the index throws, and the outer Catch ends the
                ' method.
                If DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    DataGridView5.Rows.RemoveAt(DataGridView5.Rows.Count - 1)
                End If
            Else
                ' Without sections the staging grid is cleared once before the category loop and
                ' not between categories.
                DataGridView23.Rows.Clear()
                Dim parrka() As String = PKATEGORIA.Split(New Char() {CType("^", Char)})
                For k As Integer = 1 To parrka.Length - 1
                    Dim skipper As Integer = 0

                    If parrka(k) = "Железобетонные элементы" Then
                        If ZHBKol <> 0 Then
                            ' spotrprom, which is empty, is passed where the section name would
                            ' go.
                            PVIVKATEGORIA(nomer, ZHB, ZHBKol, "Железобетонные элементы", spotrprom)
                            skipper = 1
                        End If
                    End If
                    If parrka(k) = "Деревянные изделия" Then
                        If DEREVOKol <> 0 Then
                            PVIVKATEGORIA(nomer, DEREVO, DEREVOKol, "Деревянные изделия", spotrprom)
                            skipper = 1
                        End If
                    End If
                    If parrka(k) = "Металлические конструкции" Then
                        If STALKol <> 0 Then
                            PVIVKATEGORIA(nomer, STAL, STALKol, "Металлические конструкции", spotrprom)
                            skipper = 1
                        End If
                    End If
                    If parrka(k) = "Электротехнические изделия и прочее" Then
                        If ELECTROTKol <> 0 Then
                            PVIVKATEGORIA(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", spotrprom)
                            skipper = 1
                        End If
                    End If
                    If parrka(k) = "Линейная арматура" Then
                        If ARMKol <> 0 Then
                            PVIVKATEGORIA(nomer, ARM, ARMKol, "Линейная арматура", spotrprom)
                            skipper = 1
                        End If
                    End If
                    If parrka(k) = "Материалы" Then
                        If MATERKol <> 0 Then
                            PVIVKATEGORIA(nomer, MATER, MATERKol, "Материалы", spotrprom)
                            skipper = 1
                        End If
                    End If
                    If parrka(k) = "Стандартные изделия" Then
                        If STANDARTKol <> 0 Then
                            PVIVKATEGORIA(nomer, STANDART, STANDARTKol, "Стандартные изделия", spotrprom)
                            skipper = 1
                        End If
                    End If
                    If parrka(k) = "Инструмент" Then
                        If INSTRUMENTKol <> 0 Then
                            PVIVKATEGORIA(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", spotrprom)
                            skipper = 1
                        End If
                    End If
                    If parrka(k) = "Сборочный узел" Then
                        If SBORUZELKol <> 0 Then
                            PVIVKATEGORIA(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", spotrprom)
                            skipper = 1
                        End If
                    End If
                    If parrka(k) = "Металлопрокат" Then
                        If MATPROKATKol <> 0 Then
                            PVIVKATEGORIA(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", spotrprom)
                            skipper = 1
                        End If
                    End If
                    ' Same item numbering as in the section branch; ok restarts at 1 for each
                    ' category position.
                    Dim ok As Integer = 1
                    If PSORT1 = "1" Then
                        DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                    End If
                    ' Per-category groups as in the section branch, except that nomer advances
                    ' after every called category even when no row was copied, so an empty
                    ' category still uses up a number.
                    If PSORT3 = "1" Then
                        If skipper = 1 Then
                            For p As Integer = 0 To DataGridView23.Rows.Count - 1
                                DataGridView5.Rows.Add()
                                DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = nomer & "." & ok
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(1, p).Value
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Tag = DataGridView23.Item(1, p).Tag
                                DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(2, p).Value
                                DataGridView5.Item(3, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(3, p).Value
                                DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(4, p).Value
                                DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(5, p).Value
                                DataGridView5.Item(6, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(6, p).Value
                                DataGridView5.Item(7, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(7, p).Value
                                DataGridView5.Item(9, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(9, p).Value
                                If DataGridView23.Item(10, p).Value = "" Then
                                    DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = ""
                                    DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(10, p).Value
                                End If
                                ok += 1
                            Next
                            nomer += 1
                        End If
                    Else
                        ' All staged rows go out once, at the last category position, under one
                        ' group; this branch itself does not advance nomer, so the caller receives
                        ' the number this group used.
                        If k = parrka.Length - 1 Then
                            ' The yellow "Спецификация ВЛ:" header is added only when there are
                            ' rows, and is numbered with nomer as it stands; its column 8 and 11
                            ' cells are set to DBNull.
                            If DataGridView23.RowCount <> 0 Then
                                Try
                                    DataGridView5.Rows.Add()
                                    DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                                    DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                    DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.BackColor = Color.Yellow
                                    DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                                    DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                Catch ex As Exception

                                End Try
                            End If
                            ' The staged rows are numbered nomer.1, nomer.2 and so on under that
                            ' header, copying the same columns as the other copy loops.
                            For p As Integer = 0 To DataGridView23.Rows.Count - 1
                                DataGridView5.Rows.Add()
                                DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = nomer & "." & ok
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(1, p).Value
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Tag = DataGridView23.Item(1, p).Tag
                                DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(2, p).Value
                                DataGridView5.Item(3, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(3, p).Value
                                DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(4, p).Value
                                DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(5, p).Value
                                DataGridView5.Item(6, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(6, p).Value
                                DataGridView5.Item(7, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(7, p).Value
                                DataGridView5.Item(9, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(9, p).Value
                                If DataGridView23.Item(10, p).Value = "" Then
                                    DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = ""
                                    DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView5.Item(10, DataGridView5.Rows.Count - 1).Value = DataGridView23.Item(10, p).Value
                                End If
                                ok += 1
                            Next
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
