' Reorders the rows of DataGridView10 so that segments follow one another, each row's end point
' leading to the next row's start point, and rows marked "Отв. №" are moved next to related rows.
' SORTIROVCA does this in four phases, run in a fixed order on the same grid. First it finds a
' starting row and moves it to the top. Then it chains each unmarked row's successor directly
' beneath it. Last, it places "Отв. №" rows by how close their points are, or else by column 38.
' Every move is the same single step: select the row's column-3 cell, remove the row and reinsert
' it one index higher, so a row reaches its target through repeated one-place moves. Columns 11
' and 12 are read as Double arrays holding x and y.
Imports System.Data.SqlServerCe

Partial Public Class Исполнительная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are only moved, never added or dropped, so the row count stays fixed throughout. Each
    ''' phase has its own Try with an empty Catch: an exception ends that phase and the next phase
    ''' still runs, and the outer Try swallows anything left.
    ''' </summary>
    Public Sub SORTIROVCA()
        Try
            Dim NU As Integer = 0
            Try
                For i As Integer = 0 To DataGridView10.RowCount - 1
                    If DataGridView10.Rows(i).Visible = True Then
                        Dim y As Integer = 0
                        Dim lett As Double() = DataGridView10.Item(11, i).Value
                        Dim X_CURR As Double = lett(0)
                        Dim Y_CURR As Double = lett(1)
                        For j As Integer = 0 To DataGridView10.RowCount - 1
                            If i <> j And DataGridView10.Rows(j).Visible = True Then
                                Dim lett2 As Double() = DataGridView10.Item(12, j).Value
                                Dim X_NEXT As Double = lett2(0)
                                Dim Y_NEXT As Double = lett2(1)
                                If Format(X_CURR, "0.00") = Format(X_NEXT, "0.00") And Format(Y_CURR, "0.00") = Format(Y_NEXT, "0.00") Then
                                    y = 1
                                    Exit For
                                End If
                            End If
                        Next
                        ' The start segment is the first visible row whose start point (column 11)
                        ' matches, to two decimals, no other visible row's end point (column 12). If every
                        ' start has a match, or the loop throws, NU stays 0 and the next step
                        ' moves nothing.
                        If y = 0 Then
                            NU = i
                            Exit For
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try

            Try
                ' Brings row NU to index 0 one place at a time. Each pass moves the row at index i
                ' up to i - 1, and that row is the same one on the next pass. Example with NU = 3
                ' and rows A B C D: A B D C, then A D B C, then D A B C. At i = 0 there is no row
                ' above, so nothing moves.
                For i As Integer = NU To 0 Step -1
                    DataGridView10.ClearSelection()
                    DataGridView10.CurrentCell = DataGridView10.Item(3, i)
                    DataGridView10.Item(3, i).Selected = True

                    Try
                        With DataGridView10
                            Dim rowCount = .Rows.Count
                            ' ClearSelection ran just before and a single cell was selected, so
                            ' item 0 is that cell, and its row index is the row to move.
                            Dim selRowIdx = .SelectedCells.Item(0).OwningRow.Index

                            Dim shift = 1
                            If selRowIdx = 0 Then
                                ' Continue For goes on to the next value of the enclosing loop's
                                ' counter, leaving the grid unchanged for this pass.
                                Continue For
                            End If ' nothing above to bump down

                            Dim selColIdx = .SelectedCells.Item(0).OwningColumn.Index
                            Dim r = .Rows(selRowIdx)
                            ' Removing and reinserting the same row object moves it up one place
                            ' and pushes its former upper neighbour down one. The cell in the same
                            ' column is then reselected so the position can be read again on the
                            ' next pass.
                            .Rows.Remove(r)
                            .Rows.Insert(selRowIdx - shift, r)
                            .ClearSelection()
                            .Rows(selRowIdx - shift).Cells(selColIdx).Selected = True
                        End With
                    Catch
                    End Try
                Next
            Catch ex As Exception
            End Try

            Try
                Dim NUU() As Double
                Dim NUMBER_CURR As Double = 0
                Dim NUMBER_LAST As Double = 0
                ' Chains segments. For each row not marked "Отв. №", the first later visible
                ' unmarked row whose start point equals this row's end point to two decimals is
                ' pulled up directly below it. The outer loop then reaches i + 1, which is now
                ' that matched row, so its own successor is looked for next and the chain grows
                ' from the top.
                For i As Integer = 0 To DataGridView10.RowCount - 1
                    If DataGridView10(2, i).Value <> "Отв. №" Then
                        NUU = DataGridView10.Item(12, i).Value
                        NUMBER_CURR = NUU(0) ' >>> сюда попадут только не скважины 
                        NUMBER_LAST = NUU(1)
                        ' The search starts at i, so only rows below the current one can be pulled
                        ' up; rows above it are already placed.
                        For j As Integer = i To DataGridView10.RowCount - 1
                            If i <> j And DataGridView10.Rows(j).Visible = True Then
                                Dim lett2 As Double() = DataGridView10.Item(11, j).Value
                                Dim X_NEXT As Double = lett2(0)
                                Dim Y_NEXT As Double = lett2(1)
                                If Format(X_NEXT, "0.00") = Format(NUMBER_CURR, "0.00") And Format(Y_NEXT, "0.00") = Format(NUMBER_LAST, "0.00") And DataGridView10.Item(2, j).Value <> "Отв. №" Then
                                    Dim SDSFD As Integer = j ' i < SDSFD - куда ставим 
                                    ' j - что ставим 
                                    Try
                                        ' Walks from j down toward i + 1. Each pass moves the row
                                        ' at XX up one place; after the first pass that row is the
                                        ' matched row itself, and the pass at i + 1 is skipped so
                                        ' the row stops there. Example with i = 0 and j = 4: the
                                        ' row goes from 4 to 3 to 2 to 1 and sits right under row
                                        ' 0.
                                        For XX As Integer = SDSFD To i + 1 Step -1
                                            If DataGridView10.Rows(XX).Visible = True And XX <> i + 1 Then
                                                DataGridView10.ClearSelection()
                                                DataGridView10.CurrentCell = DataGridView10.Item(3, XX)
                                                DataGridView10.Item(3, XX).Selected = True

                                                Try
                                                    With DataGridView10
                                                        Dim rowCount = .Rows.Count
                                                        Dim selRowIdx = .SelectedCells.Item(0).OwningRow.Index

                                                        Dim shift = 1
                                                        If selRowIdx = 0 Then
                                                            Continue For
                                                        End If ' nothing above to bump down

                                                        Dim selColIdx = .SelectedCells.Item(0).OwningColumn.Index
                                                        Dim r = .Rows(selRowIdx)
                                                        .Rows.Remove(r)
                                                        .Rows.Insert(selRowIdx - shift, r)
                                                        .ClearSelection()
                                                        .Rows(selRowIdx - shift).Cells(selColIdx).Selected = True
                                                    End With
                                                Catch
                                                End Try

                                            End If
                                        Next
                                    Catch
                                    End Try
                                    ' Only the first match for each row is moved, then the search
                                    ' ends for that row.
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception
            End Try


            Try
                Dim NUUU() As Double
                Dim NUMBER_CURR As Double = 0
                Dim NUMBER_LAST As Double = 0
                ' Places each visible row marked "Отв. №". The first other row in index order
                ' whose start point is strictly within 2 units of this row's start point, in both
                ' x and y, decides where it goes. That other row is checked for neither visibility
                ' nor marker.
                For i As Integer = 0 To DataGridView10.RowCount - 1

                    If DataGridView10.Rows(i).Visible = True Then
                        If DataGridView10(2, i).Value = "Отв. №" Then ' если скважина
                            NUUU = DataGridView10.Item(11, i).Value
                            NUMBER_CURR = NUUU(0) ' >>> сюда попадут только скважины 
                            NUMBER_LAST = NUUU(1)
                            Dim IZM As Integer = 0
                            For j As Integer = 0 To DataGridView10.RowCount - 1
                                If i <> j Then

                                    Dim lett2 As Double() = DataGridView10.Item(11, j).Value ' сравниваемая скважина
                                    Dim X_NEXT As Double = lett2(0)
                                    Dim Y_NEXT As Double = lett2(1)
                                    If Math.Abs(X_NEXT - NUMBER_CURR) < 2 And Math.Abs(Y_NEXT - NUMBER_LAST) < 2 Then


                                        Dim SDSFD As Integer = j ' i < SDSFD - куда ставим 
                                        ' j - что ставим 
                                        IZM = 1
                                        Try
                                            ' Moves row i up until it sits at j + 1, directly
                                            ' below the near row: the passes from i down to j + 2
                                            ' each move it up one place, and XX = j + 1 is
                                            ' skipped. Example with i = 5 and j = 2: 5 to 4 to 3.
                                            ' When j is below i the range is empty and nothing
                                            ' moves, but IZM is already 1, so the column-38
                                            ' fallback is not tried.
                                            For XX As Integer = i To SDSFD + 1 Step -1
                                                If XX <> SDSFD + 1 Then
                                                    DataGridView10.ClearSelection()
                                                    DataGridView10.CurrentCell = DataGridView10.Item(3, XX)
                                                    DataGridView10.Item(3, XX).Selected = True

                                                    Try
                                                        With DataGridView10
                                                            Dim rowCount = .Rows.Count
                                                            Dim selRowIdx = .SelectedCells.Item(0).OwningRow.Index

                                                            Dim shift = 1
                                                            If selRowIdx = 0 Then
                                                                Continue For
                                                            End If ' nothing above to bump down

                                                            Dim selColIdx = .SelectedCells.Item(0).OwningColumn.Index
                                                            Dim r = .Rows(selRowIdx)
                                                            .Rows.Remove(r)
                                                            .Rows.Insert(selRowIdx - shift, r)
                                                            .ClearSelection()
                                                            .Rows(selRowIdx - shift).Cells(selColIdx).Selected = True
                                                        End With
                                                    Catch
                                                    End Try

                                                End If
                                            Next
                                        Catch
                                        End Try
                                        ' Only the first near row counts, even when it causes no
                                        ' move.
                                        Exit For
                                    End If

                                End If
                            Next
                            ' Fallback when no row lies within 2 units. The first other row j
                            ' whose column-38 value is greater than row i's value decides the
                            ' place. The comparison works on the cells' Object values as they are.
                            If IZM = 0 Then
                                For j As Integer = 0 To DataGridView10.RowCount - 1
                                    If i <> j Then
                                        If DataGridView10.Item(38, i).Value < DataGridView10.Item(38, j).Value Then
                                            Dim SDSFD As Integer = j - 1 ' i < SDSFD - куда ставим 
                                            ' j - что ставим 

                                            Try
                                                ' Because SDSFD is j - 1, this loop moves row i up
                                                ' until it sits at index j, just above the row with
                                                ' the greater column-38 value, which is pushed down
                                                ' to j + 1. Example with i = 6 and j = 2: 6 to 5 to
                                                ' 4 to 3 to 2. If j is below i the range is empty
                                                ' and nothing moves.
                                                For XX As Integer = i To SDSFD + 1 Step -1
                                                    If XX <> SDSFD + 1 Then
                                                        DataGridView10.ClearSelection()
                                                        DataGridView10.CurrentCell = DataGridView10.Item(3, XX)
                                                        DataGridView10.Item(3, XX).Selected = True

                                                        Try
                                                            With DataGridView10
                                                                Dim rowCount = .Rows.Count
                                                                Dim selRowIdx = .SelectedCells.Item(0).OwningRow.Index

                                                                Dim shift = 1
                                                                If selRowIdx = 0 Then
                                                                    Continue For
                                                                End If ' nothing above to bump down

                                                                Dim selColIdx = .SelectedCells.Item(0).OwningColumn.Index
                                                                Dim r = .Rows(selRowIdx)
                                                                .Rows.Remove(r)
                                                                .Rows.Insert(selRowIdx - shift, r)
                                                                .ClearSelection()
                                                                .Rows(selRowIdx - shift).Cells(selColIdx).Selected = True
                                                            End With
                                                        Catch
                                                        End Try

                                                    End If
                                                Next
                                            Catch
                                            End Try
                                            ' Only the first greater value is used, so row i is
                                            ' moved at most once here.
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If


                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
End Class
