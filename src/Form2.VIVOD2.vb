' Builds a numbered specification in the output grid DataGridView130 from per-category item
' arrays, optionally grouped by section. VIVOD2 walks the category names listed in KATEGORIA and
' hands each non-empty category array to VIVKATEGORIA2. It then copies whatever rows the staging
' grid DataGridView23 holds into DataGridView130, giving them two-level numbers such as "4.1" and
' "4.2". The form fields SORT2, SORT3 and SORT1 choose the layout: SORT2 = "1" repeats the pass
' for each distinct section in RAZDELgot under a pink header row, SORT3 = "1" gives each category
' its own top-level number, and SORT1 = "1" sorts the staging rows by column 1 before copying. The
' running number nomer is passed by reference, so the caller sees where numbering stopped.
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.ComponentModel

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each array argument is paired with a count argument, and a count of 0 makes that category
    ''' produce nothing. PROCHKATEG holds rows for any other category, with the category name in
    ''' column 13. All work sits inside one outer Try whose Catch is empty. Any exception therefore
    ''' ends the output where it happened and leaves DataGridView130 partly filled, with no message.
    ''' </summary>
    Sub VIVOD2(ByRef nomer As Integer, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer, ByRef PROCHKATEG As Object, ByRef PROCHKATEGkol As Integer)
        Try
            ' RAZDELPRED is never assigned, so it is the empty section name passed on in
            ' unsectioned mode. RAZDELTEK holds the section that the sectioned loop is currently
            ' processing.
            Dim RAZDELPRED As String = ""
            Dim RAZDELTEK As String = ""
            If (SORT2 = "1") Then
                ' nomer0 keeps the entry value so the yellow heading below can tell whether a pink
                ' section header has already used nomer.
                Dim nomer0 As Integer = nomer
                Dim rrr() As String = RAZDEL.Split("^")
                ' Sections are the "^"-separated pieces of RAZDELgot. A piece may repeat, and an
                ' empty piece stands for items with no section, as the check on RAZDELTEK below
                ' shows.
                Dim ppp() As String = RAZDELgot.Split("^")
                Dim vr As Integer
                Dim vr1 As Integer
                Dim qq As Integer
                ' Each section is handled only once, at its first occurrence. The inner loop sets
                ' qq to 1 if the same text appeared earlier. For example, "A^B^A" handles A and
                ' then B, and the second A is skipped.
                For vr = 0 To ppp.Length - 1
                    qq = 0
                    For vr1 = 0 To vr - 1
                        If ppp(vr) = ppp(vr1) Then
                            qq = 1
                        End If
                    Next
                    If (qq = 0) Then
                        ' The staging grid is cleared once per section, not once per category. In
                        ' SORT3 = "0" mode the rows of every category in the section therefore
                        ' collect here and are copied together at the last category.
                        DataGridView23.Rows.Clear()
                        RAZDELTEK = ppp(vr)
                        ' An empty section name gets no pink header. Its items receive the yellow
                        ' heading further down instead.
                        If (RAZDELTEK <> "") Then
                            Try
                                ' A new header row is added only when the last row is not already
                                ' pink. A trailing pink row is a header whose section produced no
                                ' items, so it is overwritten and nomer does not advance. For
                                ' example, with nomer = 3 and an empty previous section, the
                                ' reused row keeps 3 rather than jumping to 4. If the grid has no
                                ' rows, index -1 throws, and the inner Catch skips the header
                                ' silently.
                                If (DataGridView130(0, DataGridView130.Rows.Count - 1).Style.BackColor <> Color.FromArgb(255, 192, 192)) Then
                                    DataGridView130.Rows.Add()
                                    ' Only in SORT3 = "0" mode does the section header take a
                                    ' number of its own. In SORT3 = "1" mode the header stays
                                    ' unnumbered and the numbers go to the categories.
                                    If (SORT3 = "0") Then
                                        nomer = nomer + 1
                                    End If
                                End If
                                If (SORT3 = "0") Then
                                    DataGridView130(0, DataGridView130.Rows.Count - 1).Value = CStr(nomer)
                                End If
                                DataGridView130(1, DataGridView130.Rows.Count - 1).Value = RAZDELTEK
                                ' Every cell of the header row is painted with this exact colour.
                                ' It is the marker that the check above and the removal after the
                                ' loop both test for.
                                For k = 0 To DataGridView130.ColumnCount - 1
                                    DataGridView130(k, DataGridView130.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView130(1, DataGridView130.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                ' Columns 8 and 11 of a header row are set to DBNull rather than
                                ' left empty.
                                DataGridView130(8, DataGridView130.RowCount - 1).Value = System.DBNull.Value
                                DataGridView130(11, DataGridView130.RowCount - 1).Value = System.DBNull.Value
                            Catch ex As Exception

                            End Try
                        End If

                        ' Categories are handled in the order they appear in KATEGORIA. The loop
                        ' starts at index 1, so element 0 of the split is never treated as a
                        ' category. For example, "^Материалы^Инструмент" yields two categories.
                        Dim rr() As String = KATEGORIA.Split("^")
                        For i = 1 To rr.Length - 1
                            ' TRUEKATEG records whether VIVKATEGORIA2 was called for this
                            ' category. That decides whether its rows are copied in SORT3 = "1"
                            ' mode.
                            Dim TRUEKATEG As Integer = 0
                            ' Each fixed name maps to its own array and count, and a name can
                            ' match at most one of these branches. A fixed name whose count is 0
                            ' leaves TRUEKATEG at 0 and falls through to the PROCHKATEG search
                            ' below.
                            If rr(i) = "Железобетонные элементы" Then
                                If (ZHBKol <> 0) Then
                                    VIVKATEGORIA2(nomer, ZHB, ZHBKol, "Железобетонные элементы", RAZDELTEK)
                                    TRUEKATEG = 1
                                End If
                            End If
                            If rr(i) = "Деревянные изделия" Then
                                If (DEREVOKol <> 0) Then
                                    VIVKATEGORIA2(nomer, DEREVO, DEREVOKol, "Деревянные изделия", RAZDELTEK)
                                    TRUEKATEG = 1
                                End If
                            End If
                            If rr(i) = "Металлические конструкции" Then
                                If (STALKol <> 0) Then
                                    VIVKATEGORIA2(nomer, STAL, STALKol, "Металлические конструкции", RAZDELTEK)
                                    TRUEKATEG = 1
                                End If
                            End If
                            If rr(i) = "Электротехнические изделия и прочее" Then
                                If (ELECTROTKol <> 0) Then
                                    VIVKATEGORIA2(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", RAZDELTEK)
                                    TRUEKATEG = 1
                                End If
                            End If
                            If rr(i) = "Линейная арматура" Then
                                If (ARMKol <> 0) Then
                                    VIVKATEGORIA2(nomer, ARM, ARMKol, "Линейная арматура", RAZDELTEK)
                                    TRUEKATEG = 1
                                End If
                            End If
                            If rr(i) = "Материалы" Then
                                If (MATERKol <> 0) Then
                                    VIVKATEGORIA2(nomer, MATER, MATERKol, "Материалы", RAZDELTEK)
                                    TRUEKATEG = 1
                                End If
                            End If
                            If rr(i) = "Стандартные изделия" Then
                                If (STANDARTKol <> 0) Then
                                    VIVKATEGORIA2(nomer, STANDART, STANDARTKol, "Стандартные изделия", RAZDELTEK)
                                    TRUEKATEG = 1
                                End If
                            End If
                            If rr(i) = "Инструмент" Then
                                If (INSTRUMENTKol <> 0) Then
                                    VIVKATEGORIA2(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", RAZDELTEK)
                                    TRUEKATEG = 1
                                End If
                            End If
                            If rr(i) = "Сборочный узел" Then
                                If (SBORUZELKol <> 0) Then
                                    VIVKATEGORIA2(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", RAZDELTEK)
                                    TRUEKATEG = 1
                                End If
                            End If
                            If rr(i) = "Металлопрокат" Then
                                If (MATPROKATKol <> 0) Then
                                    VIVKATEGORIA2(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", RAZDELTEK)
                                    TRUEKATEG = 1
                                End If
                            End If
                            ' Fallback for any name that no fixed branch handled: the matching
                            ' rows are gathered from PROCHKATEG.
                            If (TRUEKATEG = 0) Then
                                If (PROCHKATEGkol <> 0) Then
                                    ' A fresh 1001 × 13 buffer is made for each category. More
                                    ' than 1001 matching rows would index past its bound, and the
                                    ' outer Catch would then stop the whole output.
                                    Dim MASARR(1000, 12) As String
                                    Dim MASSHET As Integer = 0
                                    For MASS = 0 To PROCHKATEGkol - 1
                                        ' Column 13 holds the category name and is used only for
                                        ' matching. Columns 0 to 12 are copied into the buffer.
                                        If (PROCHKATEG(MASS, 13) = rr(i)) Then
                                            For pppp = 0 To 12
                                                MASARR(MASSHET, pppp) = PROCHKATEG(MASS, pppp)
                                            Next
                                            MASSHET = MASSHET + 1
                                        End If
                                    Next
                                    If (MASSHET <> 0) Then
                                        Call VIVKATEGORIA2(nomer, MASARR, MASSHET, rr(i), RAZDELTEK)
                                        TRUEKATEG = 1
                                    End If
                                End If
                            End If
                            ' Item numbering restarts at 1 for every category, giving the second
                            ' part of numbers such as "5.1".
                            Dim nomer2 As Integer = 1
                            ' Sorting by column 1 happens before the copy, so the numbers follow
                            ' the sorted order.
                            If (SORT1 = "1") Then
                                DataGridView23.Sort(DataGridView23.Columns.Item(1), System.ComponentModel.ListSortDirection.Ascending)
                            End If
                            If (SORT3 = "1") Then
                                If (TRUEKATEG = 1) Then
                                    ' In SORT3 = "1" mode every staging row is copied as soon as
                                    ' its category has been handled.
                                    For pp4 = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView130.Rows.Add()
                                        ' The number is the current nomer and the position within
                                        ' the category. With nomer = 5 and three rows, the rows
                                        ' get "5.1", "5.2" and "5.3".
                                        DataGridView130(0, DataGridView130.Rows.Count - 1).Value = nomer & "." & nomer2
                                        DataGridView130(1, DataGridView130.Rows.Count - 1).Value = DataGridView23(1, pp4).Value
                                        DataGridView130(1, DataGridView130.Rows.Count - 1).Tag = DataGridView23(1, pp4).Tag
                                        ' Columns 1 to 7 and column 9 are copied, along with the
                                        ' Tag of column 1. Column 8 is not copied.
                                        DataGridView130(2, DataGridView130.Rows.Count - 1).Value = DataGridView23(2, pp4).Value
                                        DataGridView130(3, DataGridView130.Rows.Count - 1).Value = DataGridView23(3, pp4).Value
                                        DataGridView130(4, DataGridView130.Rows.Count - 1).Value = DataGridView23(4, pp4).Value
                                        DataGridView130(5, DataGridView130.Rows.Count - 1).Value = DataGridView23(5, pp4).Value
                                        DataGridView130(6, DataGridView130.Rows.Count - 1).Value = DataGridView23(6, pp4).Value
                                        DataGridView130(7, DataGridView130.Rows.Count - 1).Value = DataGridView23(7, pp4).Value
                                        DataGridView130(9, DataGridView130.Rows.Count - 1).Value = DataGridView23(9, pp4).Value
                                        ' In VB's string comparison, an unset cell (Nothing)
                                        ' equals "" as well. Such a row also gets an empty column
                                        ' 10 and DBNull in column 11.
                                        If (DataGridView23(10, pp4).Value = "") Then
                                            DataGridView130(10, DataGridView130.Rows.Count - 1).Value = ""
                                            DataGridView130(11, DataGridView130.RowCount - 1).Value = System.DBNull.Value
                                        Else
                                            DataGridView130(10, DataGridView130.Rows.Count - 1).Value = DataGridView23(10, pp4).Value
                                        End If
                                        nomer2 = nomer2 + 1
                                    Next
                                    ' nomer advances only when the category left rows in the
                                    ' staging grid, so an empty category does not use up a number.
                                    If (DataGridView23.Rows.Count <> 0) Then nomer = nomer + 1
                                End If
                            Else
                                ' In SORT3 = "0" mode, rows are flushed only once, after the last
                                ' category of the section, so all categories share one number. If
                                ' KATEGORIA has no entries beyond index 0, this loop never runs
                                ' and nothing is flushed.
                                If (i = rr.Length - 1) Then
                                    ' The yellow heading is written only for items with no
                                    ' section. A named section already has its pink header row.
                                    ' It takes nomer, or the next number once a pink header has
                                    ' taken nomer.
                                    If (DataGridView23.RowCount <> 0 And RAZDELTEK = "") Then
                                        If nomer <> nomer0 Then nomer = nomer + 1
                                        Try
                                            DataGridView130.Rows.Add()
                                            DataGridView130(0, DataGridView130.Rows.Count - 1).Value = CStr(nomer)
                                            DataGridView130(1, DataGridView130.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                            DataGridView130(1, DataGridView130.Rows.Count - 1).Style.BackColor = Color.Yellow
                                            DataGridView130(1, DataGridView130.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                            DataGridView130(8, DataGridView130.RowCount - 1).Value = System.DBNull.Value
                                            DataGridView130(11, DataGridView130.RowCount - 1).Value = System.DBNull.Value
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    ' Items are numbered under nomer, and nomer is not advanced
                                    ' here. In sectioned mode, the next section's header row
                                    ' advances it.
                                    For pp41 = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView130.Rows.Add()
                                        DataGridView130(0, DataGridView130.Rows.Count - 1).Value = nomer & "." & nomer2
                                        DataGridView130(1, DataGridView130.Rows.Count - 1).Value = DataGridView23(1, pp41).Value
                                        DataGridView130(1, DataGridView130.Rows.Count - 1).Tag = DataGridView23(1, pp41).Tag
                                        DataGridView130(2, DataGridView130.Rows.Count - 1).Value = DataGridView23(2, pp41).Value
                                        DataGridView130(3, DataGridView130.Rows.Count - 1).Value = DataGridView23(3, pp41).Value
                                        DataGridView130(4, DataGridView130.Rows.Count - 1).Value = DataGridView23(4, pp41).Value
                                        DataGridView130(5, DataGridView130.Rows.Count - 1).Value = DataGridView23(5, pp41).Value
                                        DataGridView130(6, DataGridView130.Rows.Count - 1).Value = DataGridView23(6, pp41).Value
                                        DataGridView130(7, DataGridView130.Rows.Count - 1).Value = DataGridView23(7, pp41).Value
                                        DataGridView130(9, DataGridView130.Rows.Count - 1).Value = DataGridView23(9, pp41).Value
                                        If (DataGridView23(10, pp41).Value = "") Then
                                            DataGridView130(10, DataGridView130.Rows.Count - 1).Value = ""
                                            DataGridView130(11, DataGridView130.RowCount - 1).Value = System.DBNull.Value
                                        Else
                                            DataGridView130(10, DataGridView130.Rows.Count - 1).Value = DataGridView23(10, pp41).Value
                                        End If
                                        nomer2 = nomer2 + 1
                                    Next
                                End If
                            End If
                        Next
                    End If
                Next
                ' A pink row left last after all sections is a header with no items under it, so
                ' it is removed. If the grid is empty, index -1 throws, and the outer Catch ends
                ' the method.
                If (DataGridView130(0, DataGridView130.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)) Then
                    DataGridView130.Rows.RemoveAt(DataGridView130.Rows.Count - 1)
                End If
            Else
                ' Unsectioned mode: the staging grid is cleared once for the whole run, so its
                ' rows collect across all categories.
                DataGridView23.Rows.Clear()
                ' The same category walk as above, with index 0 again skipped. Every call passes
                ' an empty section name.
                Dim rrr1() As String = KATEGORIA.Split("^")
                For i1 = 1 To rrr1.Length - 1
                    Dim TRUEKATEG1 As Integer = 0
                    If rrr1(i1) = "Железобетонные элементы" Then
                        If (ZHBKol <> 0) Then
                            VIVKATEGORIA2(nomer, ZHB, ZHBKol, "Железобетонные элементы", RAZDELPRED)
                            TRUEKATEG1 = 1
                        End If
                    End If
                    If rrr1(i1) = "Деревянные изделия" Then
                        If (DEREVOKol <> 0) Then
                            VIVKATEGORIA2(nomer, DEREVO, DEREVOKol, "Деревянные изделия", RAZDELPRED)
                            TRUEKATEG1 = 1
                        End If
                    End If
                    If rrr1(i1) = "Металлические конструкции" Then
                        If (STALKol <> 0) Then
                            VIVKATEGORIA2(nomer, STAL, STALKol, "Металлические конструкции", RAZDELPRED)
                            TRUEKATEG1 = 1
                        End If
                    End If
                    If rrr1(i1) = "Электротехнические изделия и прочее" Then
                        If (ELECTROTKol <> 0) Then
                            VIVKATEGORIA2(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", RAZDELPRED)
                            TRUEKATEG1 = 1
                        End If
                    End If
                    If rrr1(i1) = "Линейная арматура" Then
                        If (ARMKol <> 0) Then
                            VIVKATEGORIA2(nomer, ARM, ARMKol, "Линейная арматура", RAZDELPRED)
                            TRUEKATEG1 = 1
                        End If
                    End If
                    If rrr1(i1) = "Материалы" Then
                        If (MATERKol <> 0) Then
                            VIVKATEGORIA2(nomer, MATER, MATERKol, "Материалы", RAZDELPRED)
                            TRUEKATEG1 = 1
                        End If
                    End If
                    If rrr1(i1) = "Стандартные изделия" Then
                        If (STANDARTKol <> 0) Then
                            VIVKATEGORIA2(nomer, STANDART, STANDARTKol, "Стандартные изделия", RAZDELPRED)
                            TRUEKATEG1 = 1
                        End If
                    End If
                    If rrr1(i1) = "Инструмент" Then
                        If (INSTRUMENTKol <> 0) Then
                            VIVKATEGORIA2(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", RAZDELPRED)
                            TRUEKATEG1 = 1
                        End If
                    End If
                    If rrr1(i1) = "Сборочный узел" Then
                        If (SBORUZELKol <> 0) Then
                            VIVKATEGORIA2(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", RAZDELPRED)
                            TRUEKATEG1 = 1
                        End If
                    End If
                    If rrr1(i1) = "Металлопрокат" Then
                        If (MATPROKATKol <> 0) Then
                            VIVKATEGORIA2(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", RAZDELPRED)
                            TRUEKATEG1 = 1
                        End If
                    End If
                    ' Same fallback search of PROCHKATEG as in the sectioned branch, with the same
                    ' 1001-row buffer limit.
                    If (TRUEKATEG1 = 0) Then
                        If (PROCHKATEGkol <> 0) Then
                            Dim MASARR(1000, 12) As String
                            Dim MASSHET As Integer = 0
                            For MASS = 0 To PROCHKATEGkol - 1
                                If (PROCHKATEG(MASS, 13) = rrr1(i1)) Then
                                    For IIII = 0 To 12
                                        MASARR(MASSHET, IIII) = PROCHKATEG(MASS, IIII)
                                    Next
                                    MASSHET = MASSHET + 1
                                End If
                            Next
                            If (MASSHET <> 0) Then
                                ' The literal "" here passes the same empty section name as
                                ' RAZDELPRED in the calls above.
                                Call VIVKATEGORIA2(nomer, MASARR, MASSHET, rrr1(i1), "")
                                TRUEKATEG1 = 1
                            End If
                        End If
                    End If
                    ' nomer2 restarts at 1 for each category, as in the sectioned branch.
                    Dim nomer2 As Integer = 1
                    If (SORT1 = "1") Then
                        DataGridView23.Sort(DataGridView23.Columns.Item(1), System.ComponentModel.ListSortDirection.Ascending)
                    End If
                    ' SORT3 = "1": each category that had a call gets its own number, and its
                    ' staging rows are copied under that number.
                    If (SORT3 = "1") Then
                        If (TRUEKATEG1 = 1) Then
                            For pp4 = 0 To DataGridView23.Rows.Count - 1
                                DataGridView130.Rows.Add()
                                DataGridView130(0, DataGridView130.Rows.Count - 1).Value = nomer & "." & nomer2
                                DataGridView130(1, DataGridView130.Rows.Count - 1).Value = DataGridView23(1, pp4).Value
                                DataGridView130(1, DataGridView130.Rows.Count - 1).Tag = DataGridView23(1, pp4).Tag
                                DataGridView130(2, DataGridView130.Rows.Count - 1).Value = DataGridView23(2, pp4).Value
                                DataGridView130(3, DataGridView130.Rows.Count - 1).Value = DataGridView23(3, pp4).Value
                                DataGridView130(4, DataGridView130.Rows.Count - 1).Value = DataGridView23(4, pp4).Value
                                DataGridView130(5, DataGridView130.Rows.Count - 1).Value = DataGridView23(5, pp4).Value
                                DataGridView130(6, DataGridView130.Rows.Count - 1).Value = DataGridView23(6, pp4).Value
                                DataGridView130(7, DataGridView130.Rows.Count - 1).Value = DataGridView23(7, pp4).Value
                                DataGridView130(9, DataGridView130.Rows.Count - 1).Value = DataGridView23(9, pp4).Value
                                If (DataGridView23(10, pp4).Value = "") Then
                                    DataGridView130(10, DataGridView130.Rows.Count - 1).Value = ""
                                    DataGridView130(11, DataGridView130.RowCount - 1).Value = System.DBNull.Value
                                Else
                                    DataGridView130(10, DataGridView130.Rows.Count - 1).Value = DataGridView23(10, pp4).Value
                                End If
                                nomer2 = nomer2 + 1
                            Next
                            ' Unlike the sectioned branch, nomer advances after every category
                            ' that had a call, even if the staging grid is empty.
                            nomer = nomer + 1
                        End If
                    Else
                        ' SORT3 = "0": all collected rows are flushed once, after the last
                        ' category.
                        If (i1 = rrr1.Length - 1) Then
                            ' No pink header exists in this mode, so the yellow heading takes
                            ' nomer unchanged. Its items then follow as nomer.1, nomer.2 and so
                            ' on.
                            If (DataGridView23.RowCount <> 0) Then
                                Try
                                    DataGridView130.Rows.Add()
                                    DataGridView130(0, DataGridView130.Rows.Count - 1).Value = CStr(nomer)
                                    DataGridView130(1, DataGridView130.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                    DataGridView130(1, DataGridView130.Rows.Count - 1).Style.BackColor = Color.Yellow
                                    DataGridView130(1, DataGridView130.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    DataGridView130(8, DataGridView130.RowCount - 1).Value = System.DBNull.Value
                                    DataGridView130(11, DataGridView130.RowCount - 1).Value = System.DBNull.Value
                                Catch ex As Exception

                                End Try
                            End If
                            ' Copies columns 1 to 7 and 9, plus the Tag of column 1, exactly as in
                            ' the SORT3 = "1" loop. nomer is not advanced afterwards, so the
                            ' caller receives the number the heading used.
                            For pp41 = 0 To DataGridView23.Rows.Count - 1
                                DataGridView130.Rows.Add()
                                DataGridView130(0, DataGridView130.Rows.Count - 1).Value = nomer & "." & nomer2
                                DataGridView130(1, DataGridView130.Rows.Count - 1).Value = DataGridView23(1, pp41).Value
                                DataGridView130(1, DataGridView130.Rows.Count - 1).Tag = DataGridView23(1, pp41).Tag
                                DataGridView130(2, DataGridView130.Rows.Count - 1).Value = DataGridView23(2, pp41).Value
                                DataGridView130(3, DataGridView130.Rows.Count - 1).Value = DataGridView23(3, pp41).Value
                                DataGridView130(4, DataGridView130.Rows.Count - 1).Value = DataGridView23(4, pp41).Value
                                DataGridView130(5, DataGridView130.Rows.Count - 1).Value = DataGridView23(5, pp41).Value
                                DataGridView130(6, DataGridView130.Rows.Count - 1).Value = DataGridView23(6, pp41).Value
                                DataGridView130(7, DataGridView130.Rows.Count - 1).Value = DataGridView23(7, pp41).Value
                                DataGridView130(9, DataGridView130.Rows.Count - 1).Value = DataGridView23(9, pp41).Value
                                If (DataGridView23(10, pp41).Value = "") Then
                                    DataGridView130(10, DataGridView130.Rows.Count - 1).Value = ""
                                    DataGridView130(11, DataGridView130.RowCount - 1).Value = System.DBNull.Value
                                Else
                                    DataGridView130(10, DataGridView130.Rows.Count - 1).Value = DataGridView23(10, pp41).Value
                                End If
                                nomer2 = nomer2 + 1
                            Next
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
