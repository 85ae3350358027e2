' Builds two strings from the rows of a grid and stores them in the shared fields VINOSKAPROVOD (a
' compact form that groups repeated names with counts) and VINOSKAPROVODполная (each row listed in
' grid order, separated by "; "). Each row's name is matched against
' Первоначальная_База.DataGridView5 by its columns 1 and 2 joined with a space. The position of
' ComboBox in column 1 of Первоначальная_База.DataGridView1 picks which "^"-separated flag of the
' DISTANCE column applies. On the multi-row path KOFprovod decides whether the compact form is
' grouped ("1"), copied from the full form ("0"), or left empty, and any exception ends the
' routine silently with whatever was already set.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' VLN = 1 reads only the first grid row, taking the count from column 1 and the name from
    ''' column 0; any other value walks every row. DataGridView is late-bound, so column 0 cells
    ''' must be DataGridViewComboBoxCell, or the cast fails and the outer Catch ends the routine.
    ''' </summary>
    Sub VINOSKA100(ByRef DataGridView As Object, ComboBox As String, VLN As Integer)
        Try
            Dim StartCell As DataGridViewComboBoxCell
            Dim START$ = ""

            ' Both outputs are cleared first, so no text from a previous call survives into this
            ' one.
            VINOSKAPROVOD = ""
            VINOSKAPROVODполная = ""
            If VLN = 1 Then
                ' The short form is the count followed by the name in parentheses, so count "2"
                ' and name "A" give "2х(A)".
                VINOSKAPROVOD = DataGridView.Item(1, 0).Value + "х(" + DataGridView.Item(0, 0).Value + ")"
                ' For counts 2, 3 or 4 the full form is just the name, while any other count, such
                ' as "1", repeats it as "A; A".
                If DataGridView.Item(1, 0).Value = "2" Or DataGridView.Item(1, 0).Value = "3" Or DataGridView.Item(1, 0).Value = "4" Or DataGridView.Item(1, 0).Value = "4" Then
                    VINOSKAPROVODполная = DataGridView.Item(0, 0).Value
                Else
                    VINOSKAPROVODполная = DataGridView.Item(0, 0).Value + "; " + DataGridView.Item(0, 0).Value
                End If
            Else
                ' Grouping runs only when KOFprovod is "1". arr holds up to 101 entries, each with
                ' the name, the catalog column 21 value and an occurrence count.
                If KOFprovod = "1" Then
                    Dim arr(100, 2) As Object, cout As Integer = 0
                    If DataGridView.Rows.Count > 0 Then
                        For i As Integer = 0 To DataGridView.Rows.Count - 1
                            StartCell = DataGridView.Item(0, i)
                            ' The name is the cell's edited formatted value, so a pending edit in
                            ' the combo box is already seen.
                            START = StartCell.GetEditedFormattedValue(i, DataGridViewDataErrorContexts.Commit)
                            ' This per-row Try means a missing "^" position, or arr filling past
                            ' 101 entries, throws here and only skips the row that raised it.
                            Try
                                For vu As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    ' A catalog entry matches when its columns 1 and 2, joined by
                                    ' one space, equal the row name.
                                    If Первоначальная_База.DataGridView5.Item(1, vu).Value + " " + Первоначальная_База.DataGridView5.Item(2, vu).Value = START Then
                                        For ix As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                            If ComboBox = Первоначальная_База.DataGridView1.Item(1, ix).Value Then
                                                ' Position ix in this "^"-split list corresponds to
                                                ' row ix of DataGridView1, which is the row whose
                                                ' column 1 equals ComboBox.
                                                Dim jjj() As String = Первоначальная_База.DataGridView5.Item(DISTANCE, vu).Value.Split("^")
                                                ' Only rows whose flag is "1" enter arr, so
                                                ' unflagged names are absent from the compact form.
                                                If jjj(ix) = "1" Then
                                                    arr(cout, 0) = START
                                                    arr(cout, 1) = Первоначальная_База.DataGridView5.Item(21, vu).Value
                                                    arr(cout, 2) = 1
                                                    cout = cout + 1
                                                    ' Setting vu to the last index ends the catalog scan
                                                    ' after this entry, because Next then steps past the
                                                    ' bound.
                                                    vu = Первоначальная_База.DataGridView5.Rows.Count - 1
                                                End If
                                                ' This exits only the ComboBox search, so if the
                                                ' flag was not "1", later catalog entries with the
                                                ' same name are still tried.
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                        Next
                        Dim jv As Integer
                        ' The first occurrence of each name absorbs every later entry with that
                        ' name: its count grows and the later count drops to 0, which the
                        ' formatting loop then skips. For example, rows A, B, A end with counts 2,
                        ' 1, 0.
                        For jv = 0 To cout - 1
                            If jv <> cout - 1 Then
                                For vx = jv + 1 To cout - 1
                                    If arr(vx, 2) <> 0 Then
                                        If arr(jv, 0) = arr(vx, 0) Then
                                            arr(jv, 2) = arr(jv, 2) + 1
                                            arr(vx, 2) = 0
                                        End If
                                    End If
                                Next
                            End If
                        Next
                        Dim VINOSKA1 As String = ""
                        For xa = 0 To cout - 1
                            If arr(xa, 2) <> 0 Then
                                ' A column 21 value of "1" triples the count, so A seen twice
                                ' gives "6х(A)". Otherwise a single entry is the bare name and
                                ' repeats give a form such as "2х(A)".
                                If arr(xa, 1) = "1" Then
                                    VINOSKA1 = VINOSKA1 & 3 * arr(xa, 2) & "х(" & arr(xa, 0) & ")" & "; "
                                Else
                                    If arr(xa, 2) = 1 Then
                                        VINOSKA1 = VINOSKA1 + arr(xa, 0) & "; "
                                    Else
                                        VINOSKA1 = VINOSKA1 & arr(xa, 2) & "х(" & arr(xa, 0) & ")" & "; "
                                    End If
                                End If
                            End If
                        Next
                        ' Drops the trailing separator, so A, B, A yields "2х(A); B". With no
                        ' entries the string stays empty.
                        If VINOSKA1.EndsWith("; ") Then VINOSKA1 = VINOSKA1.Substring(0, VINOSKA1.Length - 2)
                        VINOSKAPROVOD = VINOSKA1
                    End If
                End If
                ' The full form is built for every KOFprovod value, walking the rows in grid
                ' order.
                If DataGridView.Rows.Count > 0 Then
                    For i As Integer = 0 To DataGridView.Rows.Count - 1
                        ' A single row gives its name alone, with no separator.
                        If DataGridView.Rows.Count = 1 Then
                            StartCell = DataGridView.Item(0, 0)
                            START = StartCell.GetEditedFormattedValue(0, DataGridViewDataErrorContexts.Commit)
                            Try
                                For vu As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    If Первоначальная_База.DataGridView5.Item(1, vu).Value + " " + Первоначальная_База.DataGridView5.Item(2, vu).Value = START Then
                                        For ix As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                            If ComboBox = Первоначальная_База.DataGridView1.Item(1, ix).Value Then
                                                Dim jjj() As String = Первоначальная_База.DataGridView5.Item(DISTANCE, vu).Value.Split("^")
                                                If jjj(ix) = "1" Then
                                                    ' The name is wrapped as "3х(name)" only when both
                                                    ' the flag and column 21 are "1".
                                                    If Первоначальная_База.DataGridView5.Item(21, vu).Value = "1" Then
                                                        START = "3х(" & START & ")"
                                                        ' The scan stops early only in this case, so an
                                                        ' entry that is flagged but has a column 21 value
                                                        ' other than "1" lets the search continue.
                                                        vu = Первоначальная_База.DataGridView5.Rows.Count - 1
                                                    End If
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            ' This replaces rather than appends, which is correct because the
                            ' single-row branch runs exactly once.
                            VINOSKAPROVODполная = START
                        Else
                            ' Every row except the last is followed by "; ", so rows A, B, C give
                            ' "A; B; C".
                            If i <> DataGridView.Rows.Count - 1 Then
                                StartCell = DataGridView.Item(0, i)
                                START = StartCell.GetEditedFormattedValue(0, DataGridViewDataErrorContexts.Commit)
                                Try
                                    For vu As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        If Первоначальная_База.DataGridView5.Item(1, vu).Value + " " + Первоначальная_База.DataGridView5.Item(2, vu).Value = START Then
                                            For ix As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                                If ComboBox = Первоначальная_База.DataGridView1.Item(1, ix).Value Then
                                                    Dim jjj() As String = Первоначальная_База.DataGridView5.Item(DISTANCE, vu).Value.Split("^")
                                                    If jjj(ix) = "1" Then
                                                        If Первоначальная_База.DataGridView5.Item(21, vu).Value = "1" Then
                                                            ' This uses the same tripling rule as the single-row
                                                            ' case, applied to each non-final row before it is
                                                            ' appended.
                                                            START = "3х(" & START & ")"
                                                            vu = Первоначальная_База.DataGridView5.Rows.Count - 1
                                                        End If
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                VINOSKAPROVODполная = VINOSKAPROVODполная & START & "; "
                            Else
                                StartCell = DataGridView.Item(0, i)
                                START = StartCell.GetEditedFormattedValue(0, DataGridViewDataErrorContexts.Commit)
                                Try
                                    For vu As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                        If Первоначальная_База.DataGridView5.Item(1, vu).Value + " " + Первоначальная_База.DataGridView5.Item(2, vu).Value = START Then
                                            For ix As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                                If ComboBox = Первоначальная_База.DataGridView1.Item(1, ix).Value Then
                                                    Dim jjj() As String = Первоначальная_База.DataGridView5.Item(DISTANCE, vu).Value.Split("^")
                                                    If jjj(ix) = "1" Then
                                                        If Первоначальная_База.DataGridView5.Item(21, vu).Value = "1" Then
                                                            START = "3х(" & START & ")"
                                                            vu = Первоначальная_База.DataGridView5.Rows.Count - 1
                                                        End If
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                ' The last row is appended without a separator, so the full string
                                ' never ends in "; ".
                                VINOSKAPROVODполная = VINOSKAPROVODполная + START
                            End If
                        End If
                    Next
                End If
                ' With KOFprovod "0" the compact form equals the full list; any value other than
                ' "0" or "1" leaves VINOSKAPROVOD empty on this path.
                If KOFprovod = "0" Then
                    VINOSKAPROVOD = VINOSKAPROVODполная
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
