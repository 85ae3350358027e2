' Fills the grid DataGridView13 with a numbered specification built from ten two-dimensional item
' arrays, each passed with its row count. The arrays are handled in a fixed order. Each one with a
' nonzero count adds a yellow, centred heading row numbered with nomer, then one row per array row
' numbered nomer.1, nomer.2 and so on, after which nomer is advanced and handed back to the
' caller. Array column 7 is shared state: each row written is marked "1" there. Past a per-group
' index threshold, output is reordered by pulling in unmarked rows whose column-0 text shares its
' first five characters with the preceding row.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each array is indexed (row, column) and is paired with the number of its rows to print. The
    ''' array needs at least ten columns and at least that many rows, since indexing past either
    ''' bound throws. The arrays are typed Object, so every element access, comparison and Replace
    ''' call is late-bound and resolved at run time. Print order is ZHB, DEREVO, STAL, ELECTROT,
    ''' ARM, MATER, STANDART, INSTRUMENT, SBORUZEL, MATPROKAT, which differs from the parameter
    ''' order: ARM is passed second but printed fifth.
    ''' </summary>
    Public Sub VIVOD(ByRef nomer As Integer, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer,
                     ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer,
                     ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        ' Any exception in an item row lands here and is passed on to the caller. That ends the whole method: the
        ' later groups are not written, the rows already added stay in the grid, and nomer keeps
        ' whatever value it had reached.
        Try

            ' A zero count skips the whole group, heading included, and leaves nomer unchanged, so
            ' section numbers stay consecutive over the groups that do print. Example: nomer = 1,
            ' ZHBKol = 0 and DEREVOKol = 2 give the DEREVO heading "1" and items "1.1" and "1.2".
            ' Any nonzero count adds the heading and later advances nomer, even a negative count,
            ' for which the item loop below runs no iterations.
            If ZHBKol <> 0 Then
                ' boz is the item counter within a group. It starts at 1 in every group and rises
                ' once per item row actually added, so it follows grid order rather than array
                ' order. A row pulled in by the grouping branch takes the next number ahead of the
                ' row whose pass pulled it in.
                Dim boz = 1
                ' The heading block has its own empty Catch. If any step in it throws, for
                ' instance when the grid has fewer than twelve columns, the exception is dropped
                ' and the item rows are still written. A row already added by Rows.Add stays in
                ' the grid even when a later cell write in the block fails.
                Try
                    ' Each cell write here and below addresses the row just added as Rows.Count -
                    ' 1, and RowCount - 1 names the same row. The code therefore depends on no
                    ' other row being added between a block's Rows.Add and its last cell write.
                    DataGridView13.Rows.Add()
                    ' The heading shows the bare section number, such as "1", while the items
                    ' below it show "1.1", "1.2" and so on in the same column.
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Железобетонные элементы"
                    ' Only column 1 of the heading row is coloured yellow and centred; its other
                    ' cells and every item row keep whatever style the grid gives them.
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ' Columns 8 and 11 of the heading are set to DBNull.Value explicitly. Column 8
                    ' is written on heading rows only; item rows leave it as the new row had it.
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception

                End Try
                ' The loop visits array rows 0 to ZHBKol - 1. Indices 0 to 1000, that is 1001
                ' rows, take the direct branch and print in array order. From index 1001 on, the
                ' grouping branch runs instead, with row 1000 as the first reference row.
                For i = 0 To ZHBKol - 1
                    ' The 1000 threshold applies to the first five groups printed (ZHB, DEREVO,
                    ' STAL, ELECTROT, ARM). The last five test i = 0 instead, so they group from
                    ' their second row on.
                    If i <= 1000 Then
                        DataGridView13.Rows.Add()
                        ' The item number in column 0 is nomer and boz joined by a dot: nomer = 2
                        ' and boz = 3 give "2.3".
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                        ' With array column 0 filled, columns 0 and 1 go to grid columns 1 and 2.
                        ' With it empty, column 1 moves into grid column 1 and grid column 2 is
                        ' blanked. Under VB comparison rules a Nothing element compares equal to
                        ' "", so it takes the Else branch too.
                        If ZHB(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ZHB(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ZHB(i, 1)
                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ZHB(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If

                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ZHB(i, 2)
                        ' Grid column 4 gets array column 3 with "м2" and "м3" rewritten as "м²"
                        ' and "м³", so "12 м2" shows as "12 м²". String.Replace is ordinal and
                        ' case-sensitive and rewrites every occurrence anywhere in the text. The
                        ' call is late-bound and needs a string in that element; a Nothing there
                        ' throws.
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ZHB(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        ' Array columns 4, 5 and 6 go unchanged into grid columns 5, 6 and 7.
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ZHB(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ZHB(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ZHB(i, 6)
                        ' Storing "1" in array column 7 marks the row as written. The array is the
                        ' caller's own object, so the mark remains after the method returns. The
                        ' direct branch writes its row whatever column 7 held. The grouping branch
                        ' skips marked rows, so a row past the threshold that already holds "1" on
                        ' entry is not printed at all.
                        ZHB(i, 7) = "1"
                        ' Array column 8 goes to grid column 9. Array column 7 is the marker and
                        ' has no grid column, which is why grid column 8 is left unwritten on item
                        ' rows.
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ZHB(i, 8)
                        ' A blank or Nothing column 9 blanks grid column 10 and sets grid column
                        ' 11 to DBNull.Value. When column 9 has a value, column 10 gets it and
                        ' column 11 is not written.
                        If ZHB(i, 9) = "" Or ZHB(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ZHB(i, 9)

                        End If

                        ' The direct branch adds exactly one row and one number per iteration, so
                        ' up to the threshold the item number is i + 1: row 0 is nomer.1 and row
                        ' 1000 is nomer.1001.
                        boz = boz + 1
                    Else
                        ' Grouping branch, reached in this group only for i > 1000. It scans every
                        ' array row k from 0 to ZHBKol - 1, not only the rows after i, so each
                        ' pass takes ZHBKol steps whatever i is.
                        For k = 0 To ZHBKol - 1
                            ' Marked rows are passed over, which limits each row to one grid line.
                            ' Rows before the threshold were marked by the direct branch, and rows
                            ' pulled in by an earlier pass were marked then.
                            If ZHB(k, 7) <> "1" Then
                                ' Both column-0 texts must be longer than five characters, so text
                                ' of five characters or fewer never starts or joins a pulled-in
                                ' run. And does not short-circuit: both Length calls run for every
                                ' unmarked k, and a Nothing in column 0 of row i - 1 or row k
                                ' throws.
                                If ZHB(i - 1, 0).Length > 5 And ZHB(k, 0).Length > 5 Then
                                    ' Row k is matched against row i - 1, the row before the
                                    ' current one, not against row i. At i = 1001 the reference is
                                    ' row 1000, the last row the direct branch printed. Rows past
                                    ' the threshold that share its first five characters are
                                    ' therefore printed right after it.
                                    If ZHB(i - 1, 0).Substring(0, 5) = ZHB(k, 0).Substring(0, 5) Then
                                        ' Row k is written with the same column mapping as the
                                        ' direct branch and takes the current boz, so it lands
                                        ' before row i in both grid position and numbering.
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                        If ZHB(k, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ZHB(k, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ZHB(k, 1)
                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ZHB(k, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If

                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ZHB(k, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ZHB(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ZHB(k, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ZHB(k, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ZHB(k, 6)
                                        ' Marking row k here keeps the end-of-scan block from
                                        ' printing it again when the outer loop later reaches i =
                                        ' k.
                                        ZHB(k, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ZHB(k, 8)
                                        If ZHB(k, 9) = "" Or ZHB(k, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ZHB(k, 9)

                                        End If

                                        ' Each pulled-in row takes its own boz value; a pass that
                                        ' pulls in two rows and then prints row i advances boz by
                                        ' three.
                                        boz = boz + 1
                                    End If
                                End If
                            End If
                            ' End-of-scan block: on the last k, row i itself is written unless it
                            ' is already marked. Row i can be marked by an earlier pass, or during
                            ' this scan when its own prefix matches row i - 1 and k reached i;
                            ' either way the mark prevents a second copy. Because the block waits
                            ' for the final k, rows pulled in during this pass come before row i.
                            If k = ZHBKol - 1 And ZHB(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                If ZHB(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ZHB(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ZHB(i, 1)
                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ZHB(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If

                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ZHB(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ZHB(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ZHB(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ZHB(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ZHB(i, 6)
                                ' Marking row i is needed even though the outer loop moves past
                                ' it: the scans of later passes visit every k, and an unmarked row
                                ' i would be matched and printed again.
                                ZHB(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ZHB(i, 8)
                                If ZHB(i, 9) = "" Or ZHB(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ZHB(i, 9)

                                End If

                                boz = boz + 1
                            End If
                        Next
                    End If
                Next
                ' nomer advances once per printed group, after all of its items. Because it is
                ' ByRef, the caller gets the final value: 1 on entry with three non-empty groups
                ' gives 4 on return.
                nomer = nomer + 1
            End If

            ' Second group in print order, with the same heading layout, 1000 threshold and array
            ' column layout as the ZHB group.
            If DEREVOKol <> 0 Then
                ' A fresh boz restarts item numbering, so the first DEREVO item is nomer.1 however
                ' many rows the ZHB group printed.
                Dim boz = 1
                Try
                    DataGridView13.Rows.Add()
                    ' The heading number is the string CStr(nomer); item numbers are built by
                    ' concatenating nomer, "." and boz.
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Деревянные изделия"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception

                End Try
                ' For DEREVOKol = 1005, rows 0 to 1000 print directly in array order. The passes
                ' for i = 1001 to 1004 run the grouping scan, each over all 1005 rows.
                For i = 0 To DEREVOKol - 1
                    If i <= 1000 Then
                        DataGridView13.Rows.Add()
                        ' When both print directly, the second DEREVO row of section 2 reads "2.2"
                        ' in column 0.
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                        If DEREVO(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 1)

                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If

                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 6)
                        ' This mark matters only to the grouping branch later in the same loop.
                        ' When DEREVOKol is 1001 or less that branch never runs, and the marks
                        ' just stay in the caller's array.
                        DEREVO(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 8)
                        If DEREVO(i, 9) = "" Or DEREVO(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 9)

                        End If

                        boz = boz + 1
                    Else
                        ' By the time this branch runs, rows 0 to 1000 are all marked by the
                        ' direct branch, so only rows from index 1001 on can be pulled in.
                        For k = 0 To DEREVOKol - 1
                            If DEREVO(k, 7) <> "1" Then
                                If DEREVO(i - 1, 0).Length > 5 And DEREVO(k, 0).Length > 5 Then
                                    ' Substring(0, 5) takes characters 0 to 4, which the length
                                    ' test above guarantees both texts have. The equality test
                                    ' follows the file's Option Compare setting, which is Binary,
                                    ' and so case-sensitive, unless set otherwise.
                                    If DEREVO(i - 1, 0).Substring(0, 5) = DEREVO(k, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                        If DEREVO(k, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DEREVO(k, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = DEREVO(k, 1)

                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DEREVO(k, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If

                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = DEREVO(k, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = DEREVO(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = DEREVO(k, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = DEREVO(k, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = DEREVO(k, 6)
                                        DEREVO(k, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = DEREVO(k, 8)
                                        If DEREVO(k, 9) = "" Or DEREVO(k, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = DEREVO(k, 9)

                                        End If

                                        boz = boz + 1
                                    End If
                                End If
                            End If
                            ' Worked example: DEREVOKol = 1003, and column 0 of rows 1000, 1001
                            ' and 1002 holds "XY-123a", "QQ-9" and "XY-123b". The pass for i =
                            ' 1001 pulls row 1002 in through the prefix "XY-12" of row 1000. It
                            ' skips row 1001 in the scan because "QQ-9" is only four characters,
                            ' then prints row 1001 here. The pass for i = 1002 adds nothing, so
                            ' the grid order is rows 1000, 1002, 1001.
                            If k = DEREVOKol - 1 And DEREVO(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                If DEREVO(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 1)

                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If

                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 6)
                                DEREVO(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 8)
                                If DEREVO(i, 9) = "" Or DEREVO(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = DEREVO(i, 9)

                                End If

                                ' After the loop, boz is one more than the number of items printed
                                ' in this section.
                                boz = boz + 1
                            End If
                        Next
                    End If
                Next
                ' The DEREVO section's number is used up here, so the next group that prints takes
                ' the one after it.
                nomer = nomer + 1
            End If

            ' Third group, the same pattern with the STAL array and STALKol.
            If STALKol <> 0 Then
                Dim boz = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Металлические конструкции"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception

                End Try
                ' With STALKol = 1 the loop runs once through the direct branch, so the section is
                ' a heading plus one item numbered nomer.1.
                For i = 0 To STALKol - 1
                    If i <= 1000 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                        If STAL(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STAL(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = STAL(i, 1)

                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STAL(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If

                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = STAL(i, 2)
                        ' The unit rewrite is applied to grid column 4 only; the same units in
                        ' other array columns reach the grid as stored.
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = STAL(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = STAL(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = STAL(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = STAL(i, 6)
                        STAL(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = STAL(i, 8)
                        ' Grid column 11 is only ever assigned DBNull.Value in this method: on
                        ' heading rows, and on item rows whose column 9 is blank.
                        If STAL(i, 9) = "" Or STAL(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = STAL(i, 9)

                        End If

                        boz = boz + 1
                    Else
                        ' Grouping scan for STAL rows past index 1000, with the same tests as the
                        ' ZHB scan.
                        For k = 0 To STALKol - 1
                            If STAL(k, 7) <> "1" Then
                                ' A row whose column 0 is "" has length 0, so it is never pulled
                                ' in. When it is row i - 1, nothing is pulled in for row i, and
                                ' such a row prints only at its own index.
                                If STAL(i - 1, 0).Length > 5 And STAL(k, 0).Length > 5 Then
                                    If STAL(i - 1, 0).Substring(0, 5) = STAL(k, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                        If STAL(k, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STAL(k, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = STAL(k, 1)

                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STAL(k, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If

                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = STAL(k, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = STAL(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = STAL(k, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = STAL(k, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = STAL(k, 6)
                                        STAL(k, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = STAL(k, 8)
                                        If STAL(k, 9) = "" Or STAL(k, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = STAL(k, 9)

                                        End If

                                        boz = boz + 1
                                    End If
                                End If
                            End If
                            ' When row i was pulled in by an earlier pass, this block adds nothing
                            ' for i and boz keeps its value, so item numbers run on without gaps.
                            If k = STALKol - 1 And STAL(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                If STAL(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STAL(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = STAL(i, 1)

                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STAL(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If

                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = STAL(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = STAL(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = STAL(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = STAL(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = STAL(i, 6)
                                STAL(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = STAL(i, 8)
                                If STAL(i, 9) = "" Or STAL(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = STAL(i, 9)

                                End If

                                boz = boz + 1
                            End If
                        Next
                    End If
                Next
                nomer = nomer + 1
            End If


            ' Fourth group, ELECTROT, with the same layout and 1000 threshold.
            If ELECTROTKol <> 0 Then
                Dim boz = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Электротехнические изделия и прочее"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception

                End Try
                ' The loop bound is ELECTROTKol, not the array's length. A smaller count leaves
                ' later array rows out of both the direct branch and the grouping scan, and a
                ' larger one makes the indexing throw.
                For i = 0 To ELECTROTKol - 1
                    If i <= 1000 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                        If ELECTROT(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 1)

                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If

                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 6)
                        ELECTROT(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 8)
                        ' Array column 9 decides two grid cells: column 10 receives either "" or
                        ' the stored value, and column 11 is touched only in the blank case.
                        If ELECTROT(i, 9) = "" Or ELECTROT(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 9)

                        End If


                        boz = boz + 1
                    Else
                        ' Past index 1000 the scan uses row i - 1 as reference; for i = 1001 that
                        ' is row 1000, the last row printed directly.
                        For k = 0 To ELECTROTKol - 1
                            If ELECTROT(k, 7) <> "1" Then
                                If ELECTROT(i - 1, 0).Length > 5 And ELECTROT(k, 0).Length > 5 Then
                                    If ELECTROT(i - 1, 0).Substring(0, 5) = ELECTROT(k, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                        If ELECTROT(k, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ELECTROT(k, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ELECTROT(k, 1)

                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ELECTROT(k, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If

                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ELECTROT(k, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ELECTROT(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ELECTROT(k, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ELECTROT(k, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ELECTROT(k, 6)
                                        ' The mark also changes the caller's data: after the call,
                                        ' every printed ELECTROT row holds "1" in column 7.
                                        ELECTROT(k, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ELECTROT(k, 8)
                                        If ELECTROT(k, 9) = "" Or ELECTROT(k, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ELECTROT(k, 9)

                                        End If

                                        boz = boz + 1
                                    End If
                                End If
                            End If
                            ' Only the final scan step can print row i here, so in the grid it
                            ' follows all rows this pass pulled in.
                            If k = ELECTROTKol - 1 And ELECTROT(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                If ELECTROT(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 1)

                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If

                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 6)
                                ELECTROT(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 8)
                                If ELECTROT(i, 9) = "" Or ELECTROT(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ELECTROT(i, 9)

                                End If

                                boz = boz + 1
                            End If
                        Next
                    End If
                Next
                nomer = nomer + 1
            End If

            ' Fifth group, and the last with the 1000 threshold; ARM is the second parameter but
            ' prints here, after ELECTROT.
            If ARMKol <> 0 Then
                Dim boz = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Линейная арматура"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception

                End Try
                ' ARM rows 0 to 1000 print in array order; any rows past that are regrouped by
                ' prefix as in the groups above.
                For i = 0 To ARMKol - 1
                    If i <= 1000 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                        If ARM(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ARM(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ARM(i, 1)

                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ARM(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If

                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ARM(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ARM(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ARM(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ARM(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ARM(i, 6)
                        ARM(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ARM(i, 8)
                        If ARM(i, 9) = "" Or ARM(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ARM(i, 9)

                        End If

                        boz = boz + 1
                    Else
                        For k = 0 To ARMKol - 1
                            If ARM(k, 7) <> "1" Then
                                ' Prefix test for ARM rows against row i - 1. A reference row of
                                ' five characters or fewer pulls nothing in, and its successor
                                ' then prints alone.
                                If ARM(i - 1, 0).Length > 5 And ARM(k, 0).Length > 5 Then
                                    If ARM(i - 1, 0).Substring(0, 5) = ARM(k, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                        If ARM(k, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ARM(k, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ARM(k, 1)

                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ARM(k, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If

                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ARM(k, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ARM(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ARM(k, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ARM(k, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ARM(k, 6)
                                        ARM(k, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ARM(k, 8)
                                        If ARM(k, 9) = "" Or ARM(k, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ARM(k, 9)

                                        End If

                                        boz = boz + 1
                                    End If
                                End If
                            End If
                            ' Row i prints here unless a previous pass or this one already marked
                            ' it.
                            If k = ARMKol - 1 And ARM(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                If ARM(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ARM(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ARM(i, 1)

                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = ARM(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If

                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = ARM(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = ARM(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = ARM(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = ARM(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = ARM(i, 6)
                                ARM(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = ARM(i, 8)
                                If ARM(i, 9) = "" Or ARM(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ARM(i, 9)

                                End If

                                boz = boz + 1
                            End If
                        Next
                    End If
                Next
                ' ARM's section number is used up, and the first-row-only groups start with the
                ' next value.
                nomer = nomer + 1
            End If

            ' From here on, the last five groups print only their first row directly and send
            ' every later row through the grouping scan. Rows that share a five-character column-0
            ' prefix with the row before them are therefore gathered together across the whole
            ' group.
            If MATERKol <> 0 Then
                Dim boz = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Материалы"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception

                End Try
                For i = 0 To MATERKol - 1
                    ' i = 0 must take the direct branch because the grouping branch reads row i -
                    ' 1, which would be index -1 and throw.
                    If i = 0 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                        If MATER(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATER(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = MATER(i, 1)

                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATER(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If

                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = MATER(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = MATER(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = MATER(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = MATER(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = MATER(i, 6)
                        ' The mark on row 0 keeps the first scan, at i = 1, from pulling row 0 in
                        ' again, since a row longer than five characters always matches its own
                        ' prefix.
                        MATER(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = MATER(i, 8)
                        If MATER(i, 9) = "" Or MATER(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = MATER(i, 9)

                        End If

                        ' Row 0 is item nomer.1 of its section in the last five groups; the rest
                        ' follow in grouped order.
                        boz = boz + 1
                    Else
                        ' Each pass for i ≥ 1 scans all MATERKol rows, so a group of n rows does n
                        ' × (n − 1) scan steps; 200 rows means 39,800.
                        For k = 0 To MATERKol - 1
                            If MATER(k, 7) <> "1" Then
                                If MATER(i - 1, 0).Length > 5 And MATER(k, 0).Length > 5 Then
                                    ' Worked example: column 0 holds "AB-100x", "CD-200y" and
                                    ' "AB-100z". i = 0 prints row 0 as n.1. At i = 1 the prefix of
                                    ' row 0 is "AB-10", so row 2 is pulled in as n.2, and the
                                    ' end-of-scan block then prints row 1 as n.3. At i = 2 all
                                    ' rows are marked and nothing is added, so the grid order is
                                    ' rows 0, 2, 1.
                                    If MATER(i - 1, 0).Substring(0, 5) = MATER(k, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                        If MATER(k, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATER(k, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = MATER(k, 1)

                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATER(k, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If

                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = MATER(k, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = MATER(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = MATER(k, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = MATER(k, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = MATER(k, 6)
                                        MATER(k, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = MATER(k, 8)
                                        If MATER(k, 9) = "" Or MATER(k, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = MATER(k, 9)

                                        End If

                                        boz = boz + 1
                                    End If
                                End If
                            End If
                            ' In the example above, this block prints row 1 as n.3 at i = 1 and
                            ' adds nothing at i = 2.
                            If k = MATERKol - 1 And MATER(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                If MATER(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATER(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = MATER(i, 1)

                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATER(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If

                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = MATER(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = MATER(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = MATER(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = MATER(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = MATER(i, 6)
                                MATER(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = MATER(i, 8)
                                If MATER(i, 9) = "" Or MATER(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = MATER(i, 9)

                                End If

                                boz = boz + 1
                            End If
                        Next
                    End If
                Next
                nomer = nomer + 1
            End If

            ' Sixth group, STANDART, with the same first-row-only direct branch as MATER.
            If STANDARTKol <> 0 Then
                Dim boz = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Стандартные изделия"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception

                End Try
                For i = 0 To STANDARTKol - 1
                    ' Only row 0 prints directly; with STANDARTKol = 1 the grouping branch never
                    ' runs.
                    If i = 0 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                        If STANDART(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STANDART(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = STANDART(i, 1)

                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STANDART(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If

                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = STANDART(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = STANDART(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = STANDART(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = STANDART(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = STANDART(i, 6)
                        STANDART(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = STANDART(i, 8)
                        If STANDART(i, 9) = "" Or STANDART(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = STANDART(i, 9)

                        End If

                        boz = boz + 1
                    Else
                        For k = 0 To STANDARTKol - 1
                            If STANDART(k, 7) <> "1" Then
                                ' Rows pulled in here need the same first five characters as row i
                                ' - 1, not row i. A row that starts a new prefix prints at its own
                                ' index and becomes the reference for the next pass.
                                If STANDART(i - 1, 0).Length > 5 And STANDART(k, 0).Length > 5 Then
                                    If STANDART(i - 1, 0).Substring(0, 5) = STANDART(k, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                        If STANDART(k, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STANDART(k, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = STANDART(k, 1)

                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STANDART(k, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If

                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = STANDART(k, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = STANDART(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = STANDART(k, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = STANDART(k, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = STANDART(k, 6)
                                        STANDART(k, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = STANDART(k, 8)
                                        If STANDART(k, 9) = "" Or STANDART(k, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = STANDART(k, 9)

                                        End If

                                        boz = boz + 1
                                    End If
                                End If
                            End If
                            ' When row i shares its prefix with row i - 1, it was already printed
                            ' during the scan at k = i, and this block adds nothing.
                            If k = STANDARTKol - 1 And STANDART(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                If STANDART(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STANDART(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = STANDART(i, 1)

                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = STANDART(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If

                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = STANDART(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = STANDART(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = STANDART(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = STANDART(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = STANDART(i, 6)
                                STANDART(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = STANDART(i, 8)
                                If STANDART(i, 9) = "" Or STANDART(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = STANDART(i, 9)

                                End If

                                boz = boz + 1
                            End If
                        Next
                    End If
                Next
                nomer = nomer + 1
            End If

            ' Seventh group, INSTRUMENT, with the same first-row-only rule.
            If INSTRUMENTKol <> 0 Then
                Dim boz = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Инструмент"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception

                End Try
                For i = 0 To INSTRUMENTKol - 1
                    ' As in the groups just above, only INSTRUMENT row 0 prints directly.
                    If i = 0 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                        If INSTRUMENT(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 1)

                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If

                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 6)
                        INSTRUMENT(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 8)
                        If INSTRUMENT(i, 9) = "" Or INSTRUMENT(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 9)

                        End If

                        boz = boz + 1
                    Else
                        For k = 0 To INSTRUMENTKol - 1
                            If INSTRUMENT(k, 7) <> "1" Then
                                If INSTRUMENT(i - 1, 0).Length > 5 And INSTRUMENT(k, 0).Length > 5 Then
                                    ' Only the first five characters count, so texts that differ
                                    ' from the sixth character on, such as "ABCDE1" and "ABCDE2",
                                    ' end up next to each other.
                                    If INSTRUMENT(i - 1, 0).Substring(0, 5) = INSTRUMENT(k, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                        If INSTRUMENT(k, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(k, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(k, 1)

                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(k, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If

                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(k, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(k, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(k, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(k, 6)
                                        INSTRUMENT(k, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(k, 8)
                                        If INSTRUMENT(k, 9) = "" Or INSTRUMENT(k, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(k, 9)

                                        End If

                                        boz = boz + 1
                                    End If
                                End If
                            End If
                            ' Row i prints here at the end of its own pass unless it is marked.
                            ' With INSTRUMENTKol = 2 and different prefixes, row 1 prints as
                            ' nomer.2 at i = 1.
                            If k = INSTRUMENTKol - 1 And INSTRUMENT(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                If INSTRUMENT(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 1)

                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If

                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 6)
                                INSTRUMENT(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 8)
                                If INSTRUMENT(i, 9) = "" Or INSTRUMENT(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = INSTRUMENT(i, 9)

                                End If

                                boz = boz + 1
                            End If
                        Next
                    End If
                Next
                nomer = nomer + 1
            End If

            ' Eighth group, SBORUZEL, with the same first-row-only rule.
            If SBORUZELKol <> 0 Then
                Dim boz = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Сборочный узел"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception

                End Try
                For i = 0 To SBORUZELKol - 1
                    ' Row 0 of SBORUZEL takes item number nomer.1 and supplies the reference
                    ' prefix for the pass at i = 1.
                    If i = 0 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                        If SBORUZEL(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 1)

                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If

                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 6)
                        SBORUZEL(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 8)
                        If SBORUZEL(i, 9) = "" Or SBORUZEL(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 9)

                        End If

                        boz = boz + 1
                    Else
                        For k = 0 To SBORUZELKol - 1
                            ' The marker test comes before the prefix test, so rows already
                            ' printed skip the Length and Substring work in the scan.
                            If SBORUZEL(k, 7) <> "1" Then
                                If SBORUZEL(i - 1, 0).Length > 5 And SBORUZEL(k, 0).Length > 5 Then
                                    If SBORUZEL(i - 1, 0).Substring(0, 5) = SBORUZEL(k, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                        If SBORUZEL(k, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = SBORUZEL(k, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = SBORUZEL(k, 1)

                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = SBORUZEL(k, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If

                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = SBORUZEL(k, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = SBORUZEL(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = SBORUZEL(k, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = SBORUZEL(k, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = SBORUZEL(k, 6)
                                        SBORUZEL(k, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = SBORUZEL(k, 8)
                                        If SBORUZEL(k, 9) = "" Or SBORUZEL(k, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = SBORUZEL(k, 9)

                                        End If

                                        boz = boz + 1
                                    End If
                                End If
                            End If
                            ' The scan itself prints only matching rows, so a SBORUZEL row whose
                            ' prefix differs from its predecessor's reaches the grid only through
                            ' this block.
                            If k = SBORUZELKol - 1 And SBORUZEL(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                If SBORUZEL(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 1)

                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If

                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 6)
                                SBORUZEL(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 8)
                                If SBORUZEL(i, 9) = "" Or SBORUZEL(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = SBORUZEL(i, 9)

                                End If

                                boz = boz + 1
                            End If
                        Next
                    End If
                Next
                nomer = nomer + 1
            End If

            ' Ninth and last group, MATPROKAT, printed after SBORUZEL.
            If MATPROKATKol <> 0 Then
                Dim boz = 1
                Try
                    DataGridView13.Rows.Add()
                    DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = "Металлопрокат"
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                Catch ex As Exception

                End Try
                For i = 0 To MATPROKATKol - 1
                    ' MATPROKAT follows the same first-row-only rule as the four groups before it.
                    If i = 0 Then
                        DataGridView13.Rows.Add()
                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                        If MATPROKAT(i, 0) <> "" Then
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 0)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 1)

                        Else
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 1)
                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                        End If

                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 2)
                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 4)
                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 5)
                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 6)
                        MATPROKAT(i, 7) = "1"
                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 8)
                        If MATPROKAT(i, 9) = "" Or MATPROKAT(i, 9) = Nothing Then
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Else
                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 9)

                        End If

                        boz = boz + 1
                    Else
                        For k = 0 To MATPROKATKol - 1
                            If MATPROKAT(k, 7) <> "1" Then
                                If MATPROKAT(i - 1, 0).Length > 5 And MATPROKAT(k, 0).Length > 5 Then
                                    ' Worked example: rows 0 to 3 hold "PR-20a", "PR-20b",
                                    ' "ZZ-111" and "PR-20c" in column 0. At i = 1 the prefix
                                    ' "PR-20" of row 0 pulls in rows 1 and 3. At i = 2 nothing
                                    ' matches row 1's prefix, so row 2 prints at the end of the
                                    ' scan. At i = 3 everything is marked, and the grid order is
                                    ' rows 0, 1, 3, 2.
                                    If MATPROKAT(i - 1, 0).Substring(0, 5) = MATPROKAT(k, 0).Substring(0, 5) Then
                                        DataGridView13.Rows.Add()
                                        DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                        If MATPROKAT(k, 0) <> "" Then
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATPROKAT(k, 0)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = MATPROKAT(k, 1)

                                        Else
                                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATPROKAT(k, 1)
                                            DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                        End If

                                        DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = MATPROKAT(k, 2)
                                        DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = MATPROKAT(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = MATPROKAT(k, 4)
                                        DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = MATPROKAT(k, 5)
                                        DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = MATPROKAT(k, 6)
                                        MATPROKAT(k, 7) = "1"
                                        DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = MATPROKAT(k, 8)
                                        If MATPROKAT(k, 9) = "" Or MATPROKAT(k, 9) = Nothing Then
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = MATPROKAT(k, 9)

                                        End If

                                        boz = boz + 1
                                    End If
                                End If
                            End If
                            ' Row i is printed last in its pass, after any MATPROKAT rows that
                            ' share the previous row's prefix.
                            If k = MATPROKATKol - 1 And MATPROKAT(i, 7) <> "1" Then
                                DataGridView13.Rows.Add()
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = nomer & "." & boz
                                If MATPROKAT(i, 0) <> "" Then
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 0)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 1)

                                Else
                                    DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 1)
                                    DataGridView13.Item(2, DataGridView13.Rows.Count - 1).Value = ""
                                End If

                                DataGridView13.Item(3, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 2)
                                DataGridView13.Item(4, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView13.Item(5, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 4)
                                DataGridView13.Item(6, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 5)
                                DataGridView13.Item(7, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 6)
                                MATPROKAT(i, 7) = "1"
                                DataGridView13.Item(9, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 8)
                                If MATPROKAT(i, 9) = "" Or MATPROKAT(i, 9) = Nothing Then
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = ""
                                    DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView13.Item(10, DataGridView13.Rows.Count - 1).Value = MATPROKAT(i, 9)

                                End If

                                boz = boz + 1
                            End If
                        Next
                    End If
                Next
                ' After the last group, nomer is one past the number of the last printed section,
                ' or unchanged when every count was zero.
                nomer = nomer + 1
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace.
            Throw
        End Try
    End Sub

End Class
