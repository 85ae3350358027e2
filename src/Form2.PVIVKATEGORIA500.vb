' Fills the DataGridView23 listing from the two-dimensional array MASSIV and, when the flags
' allow, first appends a yellow, centred heading row to DataGridView500 that carries nomer and
' text. Only the first KOL entries are read. When the field PSORT2 is "1", only entries whose
' column 10 equals razd are listed; otherwise every entry is, and PSORT3 or SORT3 decides whether
' the listing is cleared and the heading added. Each entry written to the listing is marked with
' "1" in its column 7, and because MASSIV is passed ByRef that mark stays in the caller's array.
' Up to index 1000 entries are added in array order; later indexes group entries by the first five
' characters of the code in column 0.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Security.Cryptography

Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes one grid row per entry with a fixed mapping: code, or the name when the code is
    ''' empty, into grid column 1; the name, or empty, into column 2; MASSIV columns 2 to 6 into
    ''' grid columns 3 to 7; column 8 into grid column 9 and column 9 into grid column 10. Grid
    ''' column 8 is not written. KOL is the number of MASSIV rows to read, nomer and text go only
    ''' into the heading row, and razd is compared with column 10 only on the PSORT2 path.
    ''' </summary>
    Public Sub PVIVKATEGORIA500(ByRef nomer As Integer, ByRef MASSIV As Object, ByRef KOL As Object, text As String, razd As String)
        ' Any exception not caught further in ends the whole fill silently. Rows already added to
        ' either grid stay in place. An example is a late-bound Length call on an entry whose
        ' column 0 is Nothing.
        Try
            Dim found As Integer
            ' PSORT2 = "1" selects the path filtered by section razd. Any other value takes the
            ' else branch, which reads SORT3 instead of PSORT3 and never compares column 10.
            If PSORT2 = "1" Then
                ' Clearing happens before the KOL check, so with PSORT3 = "1" and KOL = 0 the
                ' listing ends up empty. DataGridView500 is not cleared in this method; each call
                ' only appends to it.
                If PSORT3 = "1" Then DataGridView23.Rows.Clear()
                If KOL <> 0 Then
                    If PSORT3 = "1" Then
                        found = 0
                        ' The heading is added only if the section has at least one entry whose
                        ' column 4 is not "0", the same rule the listing loop below applies. A
                        ' section with nothing to list therefore gets no heading, and Exit For
                        ' stops at the first match.
                        For ii = 0 To KOL - 1

                            If MASSIV(ii, 10) = razd And MASSIV(ii, 4) <> "0" Then
                                found = 1
                                Exit For

                            End If
                        Next
                        If found = 1 Then
                            Try
                                ' Only failures while building the heading are caught here, so an
                                ' error in DataGridView500 does not stop the listing that follows.
                                ' Columns 8 and 11 of the heading row are explicitly set to
                                ' DBNull.
                                DataGridView500.Rows.Add()
                                DataGridView500(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                                DataGridView500(1, DataGridView500.Rows.Count - 1).Value = text
                                DataGridView500(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                                DataGridView500(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                DataGridView500(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                                DataGridView500(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    ' Entries of other sections are skipped entirely. Within the section, indexes
                    ' 0 to 1000 are listed in array order and any later index goes through the
                    ' prefix grouping in the Else part.
                    For i = 0 To KOL - 1

                        If MASSIV(i, 10) = razd Then
                            ' For example, with KOL = 1005, entries 0 through 1000 are added one
                            ' by one. Entries 1001 to 1004 each trigger a full scan of the array.
                            If i <= 1000 Then
                                If MASSIV(i, 4) <> "0" Then
                                    DataGridView23.Rows.Add()
                                    ' When column 0 is empty, column 1 moves up into grid column 1
                                    ' and grid column 2 is blanked, so the first text column shows
                                    ' the name instead of an empty code.
                                    If MASSIV(i, 0) <> "" Then
                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                        DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                    Else
                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                        DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    ' The section value of the entry is kept in the Tag of grid
                                    ' column 1, not shown as a cell value.
                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i, 10)
                                    DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                    ' Units written as м2 or м3 are shown with superscript digits,
                                    ' so "м2" becomes "м²" and "м3" becomes "м³". Other text is
                                    ' unchanged.
                                    DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                    DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                    DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)
                                    ' The "1" in column 7 is what the grouping scans for later
                                    ' indexes check, so an entry listed here is not listed a
                                    ' second time.
                                    MASSIV(i, 7) = "1"
                                    DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 8)
                                    ' Both comparisons are evaluated because Or does not
                                    ' short-circuit. Either way, an empty or missing value is
                                    ' written as an empty string.
                                    If MASSIV(i, 9) = "" Or MASSIV(i, 9) = Nothing Then
                                        DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 9)
                                    End If
                                End If
                            Else
                                ' Every index beyond 1000 scans all KOL entries, so this part
                                ' costs KOL steps per such index.
                                For j = 0 To KOL - 1
                                    ' Entries already marked in column 7 are passed over, so each
                                    ' entry appears only once. Entries of other sections and
                                    ' entries whose column 4 is "0" are passed over as well.
                                    If MASSIV(j, 7) <> "1" And MASSIV(j, 10) = razd And MASSIV(j, 4) <> "0" Then
                                        ' The prefix reference is entry i-1, not entry i. Both
                                        ' codes must be longer than five characters, and And
                                        ' evaluates both Length calls, so a Nothing code on either
                                        ' side throws and the outer Catch ends the fill.
                                        If MASSIV(i - 1, 0).Length > 5 And MASSIV(j, 0).Length > 5 Then
                                            ' Worked example: entry i-1 coded "01.02.03" and entry
                                            ' j coded "01.02.07" both give the prefix "01.02", so
                                            ' entry j is added and marked. A code of exactly five
                                            ' characters, such as "01.02", never passes the length
                                            ' test and so never matches.
                                            If MASSIV(i - 1, 0).Substring(0, 5) = MASSIV(j, 0).Substring(0, 5) Then
                                                DataGridView23.Rows.Add()
                                                If MASSIV(j, 0) <> "" Then
                                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 0)
                                                    DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 1)
                                                Else
                                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 1)
                                                    DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                                End If
                                                DataGridView23(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(j, 10)
                                                DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 2)
                                                DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                                DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 4)
                                                DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 5)
                                                DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 6)
                                                ' The scan also reaches j = i. If entry i shares the
                                                ' prefix of entry i-1, it is listed and marked
                                                ' during the scan, and the closing check below then
                                                ' skips it.
                                                MASSIV(j, 7) = "1"
                                                DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 8)
                                                If MASSIV(j, 9) = "" Or MASSIV(j, 9) = Nothing Then
                                                    DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                                Else
                                                    DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 9)
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' After the last entry of the scan, entry i itself is added if
                                    ' no earlier step marked it and its column 4 is not "0".
                                    If j = KOL - 1 And MASSIV(i, 7) <> "1" And MASSIV(i, 4) <> "0" Then
                                        DataGridView23.Rows.Add()
                                        If MASSIV(i, 0) <> "" Then
                                            DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                            DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                        Else
                                            DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                            DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i, 10)
                                        DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                        DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                        DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                        DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)
                                        MASSIV(i, 7) = "1"
                                        DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 8)
                                        If MASSIV(i, 9) = "" Or MASSIV(i, 9) = Nothing Then
                                            DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                        Else
                                            DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 9)
                                        End If
                                    End If
                                Next

                            End If
                        End If
                    Next
                End If
            Else
                ' This branch has no section filter. SORT3 controls both clearing and the heading,
                ' and the heading is added whenever KOL is non-zero, even if no entry ends up
                ' listed.
                If SORT3 = "1" Then DataGridView23.Rows.Clear()
                If KOL <> 0 Then
                    If SORT3 = "1" Then
                        Try
                            ' As on the filtered path, heading failures are caught locally so the
                            ' listing still runs.
                            DataGridView500.Rows.Add()
                            DataGridView500(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                            DataGridView500(1, DataGridView500.Rows.Count - 1).Value = text
                            DataGridView500(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                            DataGridView500(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView500(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                            DataGridView500(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                        Catch ex As Exception
                        End Try
                    End If
                    ' Every entry is considered here regardless of its column 10. The 1000
                    ' boundary splits in-order listing from prefix grouping in the same way as
                    ' above.
                    For i = 0 To KOL - 1

                        If i <= 1000 Then
                            ' On the in-order range, entries whose column 4 is "0" are left out.
                            If MASSIV(i, 4) <> "0" Then
                                DataGridView23.Rows.Add()

                                If MASSIV(i, 0) <> "" Then
                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                    DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                Else
                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                    DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                End If
                                DataGridView23(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i, 10)
                                DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)
                                MASSIV(i, 7) = "1"
                                DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 8)
                                If MASSIV(i, 9) = "" Or MASSIV(i, 9) = Nothing Then
                                    DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                Else
                                    DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 9)
                                End If
                            End If
                        Else
                            For j = 0 To KOL - 1
                                ' Unlike the filtered path, this scan checks only the column 7
                                ' mark. Entries of any section, and entries whose column 4 is "0",
                                ' are added when their code prefix matches that of entry i-1.
                                If MASSIV(j, 7) <> "1" Then
                                    If MASSIV(i - 1, 0).Length > 5 And MASSIV(j, 0).Length > 5 Then
                                        ' The same five-character comparison as on the filtered
                                        ' path applies. Entry i itself is picked up here when it
                                        ' shares the prefix of entry i-1.
                                        If MASSIV(i - 1, 0).Substring(0, 5) = MASSIV(j, 0).Substring(0, 5) Then
                                            DataGridView23.Rows.Add()
                                            If MASSIV(j, 0) <> "" Then
                                                DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 0)
                                                DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 1)
                                            Else
                                                DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 1)
                                                DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                            End If
                                            DataGridView23(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(j, 10)
                                            DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 2)
                                            DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 3).Replace("м2", "м²").Replace("м3", "м³")
                                            DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 4)
                                            DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 5)
                                            DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 6)
                                            MASSIV(j, 7) = "1"
                                            DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 8)
                                            If MASSIV(j, 9) = "" Or MASSIV(j, 9) = Nothing Then
                                                DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                            Else
                                                DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(j, 9)
                                            End If
                                        End If
                                    End If
                                End If
                                ' Once the scan reaches its last index, entry i is added if it is
                                ' still unmarked. Here there is no column 4 check, so an entry
                                ' with "0" beyond index 1000 can still appear in the listing.
                                If j = KOL - 1 And MASSIV(i, 7) <> "1" Then
                                    DataGridView23.Rows.Add()
                                    If MASSIV(i, 0) <> "" Then
                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                        DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                    Else
                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                        DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i, 10)
                                    DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                    DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                    DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                    DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)
                                    MASSIV(i, 7) = "1"
                                    DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 8)
                                    If MASSIV(i, 9) = "" Or MASSIV(i, 9) = Nothing Then
                                        DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 9)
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
