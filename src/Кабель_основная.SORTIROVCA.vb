' Reorders DataGridView2's rows so that each row's column 13 point is followed by the row whose
' column 12 point matches it. SORTIROVCA runs its passes in a fixed order over the same grid.
' Every move is a one-step swap made through the grid's selection, so the current cell and
' selection change as a side effect. An exception ends only the pass it occurs in, and the later
' passes still run.
Imports System.Data.SQLite
Imports Microsoft.VisualBasic
Imports System.Xml.Serialization
Imports System.Windows


Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Orders the rows into a chain: the first pass finds a head row, the second lifts it to the
    ''' top, and the third pulls each row's successor directly under it. Cells 12 and 13 must
    ''' hold Double arrays of at least two elements, or the current pass ends silently.
    ''' </summary>
    Sub SORTIROVCA()
        Try

            ' Stays 0 when every visible row's column 12 point matches another row's column 13
            ' point, so the top row then stays the head.
            Dim ns As Integer = 0


            Try
                For i = 0 To DataGridView2.RowCount - 1
                    If DataGridView2.Rows(i).Visible = True Then
                        Dim est1 As Integer = 0
                        ' If this cell is not a Double array, the exception ends the pass before
                        ' any assignment, so ns stays 0.
                        Dim dalinaXY() As Double = DataGridView2.Item(12, i).Value
                        Dim dalinaX As Double = dalinaXY(0)
                        Dim dalinaY As Double = dalinaXY(1)
                        For j = 0 To DataGridView2.RowCount - 1
                            If i <> j And DataGridView2.Rows(j).Visible = True Then
                                Dim dalinaXY1() As Double = DataGridView2.Item(13, j).Value
                                Dim dalinaX1 As Double = dalinaXY1(0)
                                Dim dalinaY1 As Double = dalinaXY1(1)
                                ' Two-decimal match here, as in the tail pass.
                                If Format(dalinaX, "0.00") = Format(dalinaX1, "0.00") And Format(dalinaY, "0.00") = Format(dalinaY1, "0.00") Then
                                    est1 = 1
                                    Exit For
                                End If
                            End If
                        Next
                        ' The head is the first visible row from the top that has no predecessor,
                        ' and later candidates are not examined.
                        If est1 = 0 Then
                            ns = i
                            Exit For
                        End If
                    End If

                Next
            Catch ex As Exception

            End Try

            Try
                ' Example with ns = 3 and rows A B C H: the q = 3 step gives A B H C, q = 2 gives
                ' A H B C, and q = 1 gives H A B C. The other rows keep their relative order.
                For q = ns To 0 Step -1
                    DataGridView2.ClearSelection()
                    DataGridView2.CurrentCell = DataGridView2.Item(3, q)
                    DataGridView2.Item(3, q).Selected = True
                    Try
                        With DataGridView2

                            Dim _TotalRows = .Rows.Count
                            ' The index is read back from the selection rather than taken from q,
                            ' so the move acts on the row the selection has just landed on.
                            Dim _MinRowIndex = .SelectedCells.Item(0).OwningRow.Index
                            Dim _Step = 1


                            ' Row 0 has nothing above it, and Continue For advances the q loop.
                            If _MinRowIndex = 0 Then Continue For

                            Dim _CurrentColumnIndex = .SelectedCells.Item(0).OwningColumn.Index
                            Dim _CurrentRow = .Rows(_MinRowIndex)
                            ' Removing the row and inserting it one index lower moves it up one
                            ' place and pushes the row above down one. The row count never
                            ' changes, so the loop bounds fixed at entry stay valid.
                            .Rows.Remove(_CurrentRow)
                            .Rows.Insert(_MinRowIndex - _Step, _CurrentRow)
                            .ClearSelection()
                            .Rows(_MinRowIndex - _Step).Cells(_CurrentColumnIndex).Selected = True
                        End With
                    Catch
                    End Try
                Next
            Catch ex As Exception
            End Try

            'СОРТИРОВКА ХВОСТОВ 

            Try
                Dim dalinaXY1() As Double
                Dim dalinaX1 As Double = 0
                Dim dalinaY1 As Double = 0
                ' Row i is read whether it is visible or not. Once row i + 1 has been filled with
                ' its successor, the next iteration extends the chain from that row.
                For i = 0 To DataGridView2.RowCount - 1

                    dalinaXY1 = DataGridView2.Item(13, i).Value
                    dalinaX1 = dalinaXY1(0)
                    dalinaY1 = dalinaXY1(1)


                    ' j starts at i, but the i <> j test skips it, so only rows below i are
                    ' searched.
                    For j As Integer = i To DataGridView2.RowCount - 1

                        If i <> j And DataGridView2.Rows(j).Visible = True Then
                            Dim Xpole() As Double = DataGridView2.Item(12, j).Value
                            Dim Ypole1 As Double = Xpole(0)
                            Dim Xpole1 As Double = Xpole(1)

                            ' Element 0 is compared with element 0 and element 1 with element 1,
                            ' whatever the local names suggest.
                            If Format(Ypole1, "0.00") = Format(dalinaX1, "0.00") And Format(Xpole1, "0.00") = Format(dalinaY1, "0.00") Then
                                Try
                                    ' Example with i = 2 and j = 5: q = 5 moves the match to 4, q
                                    ' = 4 moves it to 3, and q = 3 is skipped, so the match ends
                                    ' at i + 1.
                                    For q = j To i + 1 Step -1
                                        ' After each move the matched row sits at the next q, so
                                        ' it keeps climbing. Excluding q = i + 1 stops it directly
                                        ' under row i.
                                        If DataGridView2.Rows(q).Visible = True And q <> i + 1 Then
                                            DataGridView2.ClearSelection()
                                            DataGridView2.CurrentCell = DataGridView2.Item(3, q)
                                            DataGridView2.Item(3, q).Selected = True
                                            Try
                                                With DataGridView2

                                                    Dim _TotalRows = .Rows.Count
                                                    Dim _MinRowIndex = .SelectedCells.Item(0).OwningRow.Index
                                                    Dim _Step = 1


                                                    If _MinRowIndex = 0 Then Continue For

                                                    Dim _CurrentColumnIndex = .SelectedCells.Item(0).OwningColumn.Index
                                                    Dim _CurrentRow = .Rows(_MinRowIndex)
                                                    .Rows.Remove(_CurrentRow)
                                                    .Rows.Insert(_MinRowIndex - _Step, _CurrentRow)
                                                    .ClearSelection()
                                                    .Rows(_MinRowIndex - _Step).Cells(_CurrentColumnIndex).Selected = True
                                                End With
                                            Catch
                                            End Try
                                        End If
                                    Next
                                Catch
                                End Try
                                ' Only the first match below row i is moved, and any further
                                ' matches are left for later iterations.
                                Exit For
                            End If
                        End If
                    Next

                Next
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub


End Class
