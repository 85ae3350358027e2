' Fills the item grid DataGridView23 from a two-dimensional item array and can add a yellow title
' row for a section to DataGridView130. The form fields SORT2 and SORT3 choose the mode. SORT2 =
' "1" limits output to array rows whose column 10 equals the given section. SORT3 = "1" clears the
' item grid first and adds the title row. Each array row copied to the grid gets "1" in its column
' 7, and the grouping pass for array indices above 1000 uses that mark to add only rows not yet
' shown. Errors inside the loops end the fill silently and keep the rows already added.
Imports System.Data.SqlServerCe
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.OleDb
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Data.Sql
Imports System.Management

Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Array columns as used here: 0 holds the code, and 1 is shown in its place when the code is
    ''' empty. Columns 2 to 6 go to grid columns 3 to 7, with unit text in column 3. A "0" in column
    ''' 4 excludes the row on the direct path. Column 7 is the written mark, 8 and 9 go to grid
    ''' columns 9 and 10, and 10 holds the section. Only the title row uses nomer and text. KOL is
    ''' the number of array rows read, and with KOL = 0 no row is added. Grid columns 0 and 8 of
    ''' DataGridView23 are never set.
    ''' </summary>
    Sub VIVKATEGORIA2(ByRef nomer As Integer, ByRef MASSIV As Object, ByRef KOL As Object, ByVal text As String, ByVal razd As String)
        ' The outer handler has an empty Catch, so any exception in the loops stops the fill
        ' without a message and keeps the rows added so far.
        Try
            ' Section-filtered mode: only rows whose column 10 equals razd are taken, including
            ' those added by the grouping scan.
            If SORT2 = "1" Then
                ' Without SORT3 = "1" the grid is not cleared, so rows from this call are appended
                ' after those left by earlier calls.
                If SORT3 = "1" Then
                    DataGridView23.Rows.Clear()
                End If

                ' With KOL = 0 nothing more happens, though the clear above has already run.
                If KOL <> 0 Then
                    Dim k1
                    If SORT3 = "1" Then
                        Dim i1
                        Dim kr1 As Integer
                        kr1 = 0
                        ' Pre-scan for any row of this section whose column 4 is not "0". Exit For
                        ' stops at the first hit. A section whose rows all hold "0" there gets no
                        ' title row.
                        For i1 = 0 To KOL - 1
                            If MASSIV(i1, 10) = razd And MASSIV(i1, 4) <> "0" Then
                                kr1 = 1
                                Exit For
                            End If
                        Next
                        If kr1 = 1 Then
                            Try
                                ' Title row: column 0 gets nomer as text, and column 1 gets the
                                ' caption, shown yellow and centred. Columns 8 and 11 are set to
                                ' DBNull. The inner Try lets the item rows still be added if this
                                ' part throws, for example when the grid has fewer than twelve
                                ' columns.
                                DataGridView130.Rows.Add()
                                DataGridView130.Item(0, DataGridView130.Rows.Count - 1).Value = CStr(nomer)
                                DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Value = text
                                DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Style.BackColor = Color.Yellow
                                DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                DataGridView130.Item(8, DataGridView130.RowCount - 1).Value = DBNull.Value
                                DataGridView130.Item(11, DataGridView130.RowCount - 1).Value = DBNull.Value
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                    ' Main pass over the array in index order. Grid rows appear in the same order
                    ' as their array rows, except where the grouping scan pulls later rows
                    ' forward.
                    For k1 = 0 To KOL - 1
                        If MASSIV(k1, 10) = razd Then
                            ' Indices 0 through 1000, 1001 rows in all, take the direct path, and
                            ' later indices take the grouping path. With KOL = 1500, indices 1001
                            ' to 1499 are grouped.
                            If k1 <= 1000 Then
                                ' Rows with "0" in column 4 are skipped here and stay unmarked.
                                If MASSIV(k1, 4) <> "0" Then
                                    DataGridView23.Rows.Add()
                                    ' With an empty code, column 1 shows the value from array
                                    ' column 1 and grid column 2 is left empty.
                                    If MASSIV(k1, 0) <> "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    ' The section is kept in the Tag of the grid column 1 cell,
                                    ' not as a visible value.
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(k1, 10)
                                    DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 2)
                                    ' Unit text is shown with superscript forms, so "м2" becomes
                                    ' "м²" and "м3" becomes "м³". Other text is unchanged.
                                    DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 4)
                                    DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 5)
                                    DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 6)
                                    ' Marking happens in the caller's array and is never reset
                                    ' here. The direct path adds rows whatever their mark, but the
                                    ' grouping scan skips marked rows.
                                    MASSIV(k1, 7) = "1"
                                    DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 8)
                                    ' Both an empty value and Nothing are written as "", so grid
                                    ' column 10 never holds Nothing.
                                    If MASSIV(k1, 9) = "" Or MASSIV(k1, 9) = Nothing Then
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 9)
                                    End If

                                End If
                            Else
                                Dim kp1, k11
                                ' Grouping path: the whole array is scanned for unmarked items
                                ' that share their first five code characters with item k1 - 1.
                                ' Each match is added and marked. For example, codes "AB-01-07"
                                ' and "AB-01-12" share "AB-01". This scan tests the section but
                                ' not the quantity.
                                For k11 = 0 To KOL - 1
                                    ' Unmarked rows of this section are candidates. The reference
                                    ' row is k1 - 1, the one before the current index. Since k1 is
                                    ' at least 1001 here, k1 - 1 is at least 1000 and lies inside
                                    ' the array.
                                    If MASSIV(k11, 7) <> "1" And MASSIV(k11, 10) = razd Then
                                        ' Both codes need at least six characters before the
                                        ' five-character prefixes are compared. A five-character
                                        ' code such as "AB-01" never groups.
                                        If MASSIV(k1 - 1, 0).Length > 5 And MASSIV(k11, 0).Length > 5 Then
                                            ' The prefix test compares case-sensitively, so
                                            ' "ab-01" and "AB-01" do not match.
                                            If MASSIV(k1 - 1, 0).Substring(0, 5) = MASSIV(k11, 0).Substring(0, 5) Then
                                                DataGridView23.Rows.Add()
                                                If MASSIV(k11, 0) <> "" Then
                                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k11, 0)
                                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(k11, 1)
                                                Else
                                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k11, 1)
                                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                                End If
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(k11, 10)
                                                DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(k11, 2)
                                                DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(k11, 3).Replace("м2", "м²").Replace("м3", "м³")
                                                DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(k11, 4)
                                                DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(k11, 5)
                                                DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(k11, 6)
                                                ' Marking here keeps the same row from being added
                                                ' again on a later pass of the outer loop.
                                                MASSIV(k11, 7) = "1"
                                                DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(k11, 8)
                                                If MASSIV(k11, 9) = "" Or MASSIV(k11, 9) = Nothing Then
                                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                                Else
                                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(k11, 9)
                                                End If

                                            End If
                                        End If
                                    End If
                                    ' On the scan's last step, row k1 is added alone if the scan
                                    ' did not add it. This happens when its prefix differs from
                                    ' row k1 - 1 or its code is too short. If the scan already
                                    ' matched it, the mark blocks a second copy. This step tests
                                    ' neither the section nor column 4.
                                    If k11 = KOL - 1 And MASSIV(k1, 7) <> "1" Then
                                        DataGridView23.Rows.Add()
                                        If MASSIV(k1, 0) <> "" Then
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 0)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 1)
                                        Else
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 1)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(k1, 10)
                                        DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 2)
                                        ' Same superscript replacement of unit text as on the
                                        ' direct path.
                                        DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 4)
                                        DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 5)
                                        DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 6)
                                        ' Row k1 is marked, so later grouping scans treat it as
                                        ' already shown.
                                        MASSIV(k1, 7) = "1"
                                        DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 8)
                                        If MASSIV(k1, 9) = "" Or MASSIV(k1, 9) = Nothing Then
                                            DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                        Else
                                            DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 9)
                                        End If

                                    End If

                                Next
                            End If
                        End If
                    Next
                End If
            Else
                ' Unfiltered mode: every array row from 0 to KOL - 1 is considered, whatever its
                ' section.
                If SORT3 = "1" Then
                    DataGridView23.Rows.Clear()
                End If


                If KOL <> 0 Then
                    ' The title row is added whenever SORT3 = "1" and KOL is non-zero. No column 4
                    ' pre-scan runs, so the row can appear even when every item is excluded.
                    If SORT3 = "1" Then
                        Try
                            DataGridView130.Rows.Add()
                            DataGridView130.Item(0, DataGridView130.Rows.Count - 1).Value = CStr(nomer)
                            DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Value = text
                            DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Style.BackColor = Color.Yellow
                            DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView130.Item(8, DataGridView130.RowCount - 1).Value = DBNull.Value
                            DataGridView130.Item(11, DataGridView130.RowCount - 1).Value = DBNull.Value
                        Catch ex As Exception

                        End Try
                    End If
                    Dim k, i
                    ' Same pass as the filtered mode but without the section test. The 1000
                    ' threshold and the marking work the same way.
                    For k = 0 To KOL - 1
                        If k <= 1000 Then
                            ' As on the filtered path, a "0" in column 4 skips the row and leaves
                            ' it unmarked, so grouping can still pick it up later.
                            If MASSIV(k, 4) <> "0" Then
                                DataGridView23.Rows.Add()
                                If MASSIV(k, 0) <> "" Then
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 0)
                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 1)
                                Else
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 1)
                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                End If
                                ' The Tag keeps each row's own section, so sections stay
                                ' distinguishable in this mixed list.
                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(k, 10)
                                DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 2)
                                DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 4)
                                DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 5)
                                DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 6)
                                ' Mark read by the grouping scan below.
                                MASSIV(k, 7) = "1"
                                DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 8)
                                If MASSIV(k, 9) = "" Or MASSIV(k, 9) = Nothing Then
                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                Else
                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 9)
                                End If

                            End If
                        Else
                            ' Grouping path for indices above 1000. It compares code prefixes with
                            ' row k - 1 as in the filtered mode, but rows of any section can join
                            ' the group.
                            Dim kp, k1
                            For k1 = 0 To KOL - 1
                                ' Only the column 7 mark limits candidates here. Rows of every
                                ' section and rows with "0" in column 4 can be added.
                                If MASSIV(k1, 7) <> "1" Then
                                    ' Same six-character minimum on both codes before prefixes are
                                    ' compared.
                                    If MASSIV(k - 1, 0).Length > 5 And MASSIV(k1, 0).Length > 5 Then
                                        If MASSIV(k - 1, 0).Substring(0, 5) = MASSIV(k1, 0).Substring(0, 5) Then
                                            DataGridView23.Rows.Add()
                                            If MASSIV(k1, 0) <> "" Then
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 0)
                                                DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 1)
                                            Else
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 1)
                                                DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                            End If
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(k1, 10)
                                            DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 2)
                                            DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 3).Replace("м2", "м²").Replace("м3", "м³")
                                            DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 4)
                                            DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 5)
                                            DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 6)
                                            ' Marking here keeps a row added by one scan from
                                            ' being added again by a later value of k.
                                            MASSIV(k1, 7) = "1"
                                            DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 8)
                                            If MASSIV(k1, 9) = "" Or MASSIV(k1, 9) = Nothing Then
                                                DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                            Else
                                                DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(k1, 9)
                                            End If

                                        End If
                                    End If
                                End If
                                ' After the full scan, row k is added alone if no match marked it.
                                ' For example, with "AB-01-07" at k - 1 and "CD-02-01" at k, the
                                ' scan skips k because its prefix differs, and this step then adds
                                ' it at the end of its group.
                                If k1 = KOL - 1 And MASSIV(k, 7) <> "1" Then
                                    DataGridView23.Rows.Add()
                                    If MASSIV(k, 0) <> "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(k, 10)
                                    DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 2)
                                    DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 4)
                                    DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 5)
                                    DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 6)
                                    ' Marking here also keeps later scans from taking this row
                                    ' into another group.
                                    MASSIV(k, 7) = "1"
                                    DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 8)
                                    If MASSIV(k, 9) = "" Or MASSIV(k, 9) = Nothing Then
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 9)
                                    End If

                                End If

                            Next
                        End If
                    Next k


                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
