' Fills DataGridView23 from a two-dimensional item table and can add a numbered, yellow heading
' row for the section to DataGridView5. Form-level flags choose the mode. When PSORT2 is "1", only
' rows whose column 10 equals razd are used, and PSORT3 decides clearing and the heading.
' Otherwise all rows are used, and SORT3 decides both. Rows at index 1000 or below are copied in
' table order, and each later row starts a grouping scan by code prefix. Column 7 of the table is
' a used flag written into the caller's array and not cleared here, so rows flagged by one call
' are skipped by later grouping scans and, in the category mode, by later direct copies.
Imports System.Data.SqlServerCe
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Data.SQLite

Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.exceptions

Imports System.Security
Imports System.Security.AccessControl


Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' MASSIV is read as a table indexed (row, column) for rows 0 to KOL - 1, using columns 0 to
    ''' 11. Column 7 is the only column written. nomer and text feed only the heading row, and razd
    ''' is compared with column 10 only in the PSORT2 mode. nomer and KOL are ByRef but are not
    ''' assigned here.
    ''' </summary>
    Public Sub PVIVKATEGORIA(ByRef nomer As Integer, ByRef MASSIV As Object, ByRef KOL As Object, text As String, razd As String)
        ' Any exception from here on is swallowed by the outer Catch, for example a Nothing cell
        ' reached by Replace, Length or Substring. Whatever rows were already added to either grid
        ' stay in place.
        Try
            ' PSORT2 selects the category-filtered mode. Any other value takes the Else branch,
            ' which lists rows of every category.
            If PSORT2 = "1" Then
                If PSORT3 = "1" Then
                    ' Clearing happens only when PSORT3 is "1". With another value, this
                    ' category's rows are appended after rows left in DataGridView23 by earlier
                    ' calls.
                    DataGridView23.Rows.Clear()
                End If
                ' With KOL at zero nothing is added, not even the heading, so a grid cleared just
                ' above stays empty.
                If KOL <> 0 Then
                    If PSORT3 = "1" Then
                        ' l becomes 1 at the first row of this category whose column 4 is not "0".
                        ' A category whose rows all hold "0" there therefore gets no heading. The
                        ' search does not look at the column 7 flag.
                        Dim l As Integer = 0
                        For i = 0 To KOL - 1
                            If MASSIV(i, 10) = razd And MASSIV(i, 4) <> "0" Then
                                l = 1
                                Exit For
                            End If
                        Next
                        If l = 1 Then
                            Try
                                ' The heading writes nomer as text in column 0 and the section
                                ' text in column 1 with yellow, centred styling. A failure here is
                                ' caught locally, so the item rows below are still filled.
                                DataGridView5.Rows.Add()
                                DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = text
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.BackColor = Color.Yellow
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                ' The row is added before its cells are set, so an exception part
                                ' way through leaves a partly filled heading row in the grid.
                                DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                                DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                            Catch ex As Exception

                            End Try
                        End If

                    End If
                    ' Rows of other categories are skipped entirely, even as the current row of a
                    ' grouping scan. The i - 1 row whose code is used there is not checked for
                    ' category.
                    For i = 0 To KOL - 1
                        If MASSIV(i, 10) = razd Then
                            ' The split is by index, not by content. With KOL = 1005, rows 0 to
                            ' 1000 are copied one by one, and rows 1001 to 1004 each start a scan.
                            If i <= 1000 Then
                                ' Rows whose column 4 is the text "0" are not copied here. A row
                                ' already flagged in column 7, by this call or an earlier one, is
                                ' not added a second time.
                                If MASSIV(i, 4) <> "0" And MASSIV(i, 7) <> "1" Then
                                    DataGridView23.Rows.Add()
                                    ' When the code in column 0 is empty, column 1 moves into grid
                                    ' column 1 and grid column 2 is left blank.
                                    If MASSIV(i, 0) <> "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If

                                    ' MASSIV column 11 is kept on the grid cell's Tag without
                                    ' being displayed.
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i, 11)
                                    DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                    ' Unit text gets superscript forms, so "м2" becomes "м²" and
                                    ' "м3" becomes "м³". Replace is called on the cell value
                                    ' itself, so a Nothing in column 3 raises an exception that
                                    ' ends the whole fill.
                                    DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                    DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                    DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)
                                    ' Marks the row as used so that the grouping pass does not add
                                    ' it again. The flag is never cleared here, so it persists
                                    ' into later calls with the same MASSIV. The direct path above
                                    ' skips rows that are already flagged.
                                    MASSIV(i, 7) = "1"
                                    DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 8)
                                    ' A blank or Nothing value in column 9 is written as an empty
                                    ' string.
                                    If MASSIV(i, 9) = "" Or MASSIV(i, 9) = Nothing Then
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 9)
                                    End If
                                End If
                            Else
                                ' Grouping pass for a row past index 1000. It scans the whole
                                ' table for unused rows whose code has the same first five
                                ' characters as the previous row's code. For example, "12345A" and
                                ' "12345B" match. Matching rows of this category with a non-zero
                                ' quantity are added and flagged. Because i is above 1000, i - 1 is
                                ' always a valid index.
                                For j = 0 To KOL - 1
                                    ' By the time i passes 1000, every row of this category at
                                    ' index 1000 or below with a column 4 other than "0" has
                                    ' already been flagged by the direct path. In practice, this
                                    ' scan therefore finds only rows past index 1000.
                                    If MASSIV(j, 7) <> "1" And MASSIV(j, 10) = razd And MASSIV(j, 4) <> "0" Then
                                        ' Both codes need at least six characters, so a code of
                                        ' exactly five characters does not group. When row i - 1
                                        ' has a short code, row i can only be added by the
                                        ' end-of-scan step below.
                                        If (MASSIV(i - 1, 0).Length > 5 And MASSIV(j, 0).Length > 5) Then
                                            ' Row i can match itself here when its prefix equals
                                            ' that of row i - 1. It is then added and flagged
                                            ' during the scan instead of at the end.
                                            If MASSIV(i - 1, 0).Substring(0, 5) = MASSIV(j, 0).Substring(0, 5) Then
                                                ' Matches are appended in order of j, so a group may
                                                ' pull in rows with a higher index than i. When the
                                                ' outer loop later reaches such a row, its own scan
                                                ' still runs, but the end-of-scan step skips it
                                                ' because it is flagged.
                                                DataGridView23.Rows.Add()
                                                If MASSIV(j, 0) <> "" Then
                                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 0)
                                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 1)
                                                Else
                                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 1)
                                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                                End If

                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(j, 11)
                                                DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 2)
                                                DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                                DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 4)
                                                DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 5)
                                                DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 6)
                                                ' The flag is set as soon as a row is matched, so
                                                ' later scans in this call cannot match and add it
                                                ' again.
                                                MASSIV(j, 7) = "1"

                                                DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 8)
                                                If MASSIV(j, 9) = "" Or MASSIV(j, 9) = Nothing Then
                                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                                Else
                                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 9)
                                                End If
                                            End If
                                        End If
                                    End If

                                    ' On the last j, row i is appended itself if no match flagged
                                    ' it. Each row of this category past index 1000 is therefore
                                    ' flagged by the end of its own iteration, whether or not it
                                    ' grouped.
                                    If j = KOL - 1 And MASSIV(i, 7) <> "1" Then
                                        DataGridView23.Rows.Add()
                                        If MASSIV(i, 0) <> "" Then
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                        Else
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                        End If

                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i, 11)
                                        DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                        DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                        DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                        DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)
                                        MASSIV(i, 7) = "1"

                                        DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 8)
                                        If MASSIV(i, 9) = "" Or MASSIV(i, 9) = Nothing Then
                                            DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                        Else
                                            DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 9)
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If
            Else
                ' In this mode SORT3, not PSORT3, controls clearing and the heading, and razd
                ' plays no part because column 10 is not tested.
                If SORT3 = "1" Then
                    DataGridView23.Rows.Clear()
                End If
                If KOL <> 0 Then
                    If SORT3 = "1" Then
                        Try
                            ' Here the heading is added whenever KOL is non-zero and SORT3 is "1".
                            ' No check is made that any row has a column 4 other than "0".
                            DataGridView5.Rows.Add()
                            DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = text
                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.BackColor = Color.Yellow
                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                            DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                        Catch ex As Exception

                        End Try
                    End If
                    ' Unlike the category mode, this direct path does not test column 7. A row
                    ' flagged by an earlier call is listed again and re-flagged.
                    For i = 0 To KOL - 1
                        If i <= 1000 Then
                            If MASSIV(i, 4) <> "0" Then
                                DataGridView23.Rows.Add()
                                If MASSIV(i, 0) <> "" Then
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                Else
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                End If

                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i, 11)
                                DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)
                                ' The flag set here matters only to the grouping scans for rows
                                ' past index 1000, which are the only steps in this mode that test
                                ' column 7.
                                MASSIV(i, 7) = "1"
                                DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 8)
                                If MASSIV(i, 9) = "" Or MASSIV(i, 9) = Nothing Then
                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                Else
                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 9)
                                End If
                            End If
                        Else
                            ' This scan tests only the column 7 flag. It can pull in rows of any
                            ' category and rows whose column 4 holds "0", as long as their code
                            ' prefix matches the code of row i - 1.
                            For j = 0 To KOL - 1
                                If MASSIV(j, 7) <> "1" Then
                                    ' As in the category mode, both codes must be longer than five
                                    ' characters before their first five characters are compared.
                                    If (MASSIV(i - 1, 0).Length > 5 And MASSIV(j, 0).Length > 5) Then
                                        If MASSIV(i - 1, 0).Substring(0, 5) = MASSIV(j, 0).Substring(0, 5) Then
                                            DataGridView23.Rows.Add()
                                            If MASSIV(j, 0) <> "" Then
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 0)
                                                DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 1)
                                            Else
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 1)
                                                DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                            End If

                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(j, 11)
                                            DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 2)
                                            DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                            DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 4)
                                            DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 5)
                                            DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 6)
                                            MASSIV(j, 7) = "1"

                                            DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 8)
                                            If MASSIV(j, 9) = "" Or MASSIV(j, 9) = Nothing Then
                                                DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                            Else
                                                DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 9)
                                            End If
                                        End If
                                    End If
                                End If

                                ' Row i is appended after the scan only if the scan did not
                                ' already flag it. If its own prefix matched row i - 1, it was
                                ' added during the scan instead, so it appears exactly once.
                                If j = KOL - 1 And MASSIV(i, 7) <> "1" Then
                                    DataGridView23.Rows.Add()
                                    If MASSIV(i, 0) <> "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If

                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i, 11)
                                    DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                    DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                    DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                    DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)
                                    MASSIV(i, 7) = "1"

                                    DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 8)
                                    If MASSIV(i, 9) = "" Or MASSIV(i, 9) = Nothing Then
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 9)
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
