' Reorders the rows of DataGridView10 in place in four passes, each in its own Try, so a failure
' ends only that pass and the next one still runs. Each row holds two coordinate pairs as Double
' arrays in columns 11 and 12, a label in column 2 that is compared to "Отв. №", and a value in
' column 38. The first two passes find the row whose column-11 pair is no other row's column-12
' pair and move it to the top. The third pulls each row whose column-11 pair equals the previous
' row's column-12 pair directly under it. The last places "Отв. №" rows next to a nearby row, or
' before a row with a larger column-38 value, and every move shifts a row up one index at a time.
Imports DG = DocumentFormat.OpenXml
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns nothing and works on the grid directly. The outer Catch swallows whatever the inner
    ''' ones miss, so a caller never sees an error and may be left with a partly reordered grid.
    ''' </summary>
    Sub SORTIROVCA()
        Try


            'Задаем переменную, с которой будет началась сортировка
            Dim Nachalo As Integer = 0

            'сортируем кабеля
            'Находим первое кабельное, под которым нет другого кабельного с такими же координатами

            Try
                For i = 0 To DataGridView10.RowCount - 1

                    If DataGridView10.Rows(i).Visible Then
                        Dim ISTINA As Integer = 0

                        ' Column 11 must hold a Double array with at least two elements. Anything
                        ' else throws, and the Catch abandons the search with Nachalo unchanged.
                        Dim coordinat() As Double = DataGridView10.Item(11, i).Value
                        Dim coordinat1 As Double = coordinat(0)
                        Dim coordinat2 As Double = coordinat(1)

                        For i1 = 0 To DataGridView10.RowCount - 1


                            ' Hidden rows are never candidates, and a row is not compared with
                            ' itself, so a row whose own two pairs coincide can still be chosen.
                            If Not i = i1 And DataGridView10.Rows(i1).Visible Then
                                Dim coordinatn() As Double = DataGridView10.Item(12, i1).Value
                                Dim coordinat1n As Double = coordinatn(0)
                                Dim coordinat2n As Double = coordinatn(1)
                                ' Two-decimal match here, the same as used
                                ' when chaining below. A start that differs from an end only by
                                ' float noise counts as matched.
                                If Format(coordinat1, "0.00") = Format(coordinat1n, "0.00") And Format(coordinat2, "0.00") = Format(coordinat2n, "0.00") Then
                                    ' One match is enough to disqualify row i, so the first
                                    ' visible row left unmatched wins. For rows with pairs A→B,
                                    ' B→C and C→D, the A→B row is chosen because A is no row's
                                    ' column-12 pair.
                                    ISTINA = 1
                                    Exit For
                                End If
                            End If
                        Next
                        If ISTINA = 0 Then
                            Nachalo = i
                            Exit For
                        End If

                    End If
                Next
            Catch ex As Exception

            End Try

            'Ставим кабельные вниз

            Try
                ' Bubbles the chosen row to index 0. With Nachalo = 3 the row moves 3→2, is then
                ' found at 2 and moves to 1, then to 0, and the iteration at 0 is skipped; the
                ' rows that were at 0–2 each end one index lower.
                For i = Nachalo To 0 Step -1

                    DataGridView10.ClearSelection()
                    ' The move block below reads the row index back from SelectedCells(0), so this
                    ' selection is what tells it which row to move.
                    DataGridView10.CurrentCell = DataGridView10.Item(3, i)
                    DataGridView10.Item(3, i).Selected = True
                    Try
                        With DataGridView10
                            Dim totalRows As Integer = .Rows.Count
                            Dim selectedRowIndex As Integer = .SelectedCells(0).OwningRow.Index
                            Dim shiftAmount As Integer = 1
                            If selectedRowIndex = 0 Then
                                ' This Continue For continues the enclosing For loop, since With
                                ' and Try are not loops.
                                Continue For
                            End If
                            Dim selectedColumnIndex As Integer = .SelectedCells(0).OwningColumn.Index
                            Dim selectedRow As DataGridViewRow = .Rows(selectedRowIndex)
                            ' The same DataGridViewRow object is removed and reinserted one index
                            ' higher, then reselected. Remove and Insert fail on a data-bound
                            ' grid, and the inner Catch then swallows the error, leaving the row
                            ' where it was.
                            .Rows.Remove(selectedRow)
                            .Rows.Insert(selectedRowIndex - shiftAmount, selectedRow)
                            .ClearSelection()
                            .Rows(selectedRowIndex - shiftAmount).Cells(selectedColumnIndex).Selected = True
                        End With
                    Catch
                    End Try
                Next
            Catch ex As Exception

            End Try


            'Ставим соединительные вниз
            Try


                Dim coordinat() As Double
                Dim coordinat1 As Double = 0
                Dim coordinat2 As Double = 0


                ' For each non-"Отв. №" row, hidden or not, finds a visible follower and moves it
                ' to i + 1, so the next iteration continues the chain from that follower. RowCount
                ' is read once, and moves never change it.
                For i = 0 To DataGridView10.RowCount - 1
                    If Not DataGridView10.Item(2, i).Value = "Отв. №" Then


                        coordinat = DataGridView10.Item(12, i).Value
                        coordinat1 = coordinat(0)
                        coordinat2 = coordinat(1)

                        ' The search starts at i, so only rows below i are candidates; a matching
                        ' row above i is never pulled down.
                        For i1 = i To DataGridView10.RowCount - 1
                            If Not i = i1 And DataGridView10.Rows(i1).Visible Then
                                Dim coordinatn() As Double = DataGridView10.Item(11, i1).Value
                                Dim coordinat1n As Double = coordinatn(0)
                                Dim coordinat2n As Double = coordinatn(1)
                                If Format(coordinat1n, "0.00") = Format(coordinat1, "0.00") And Format(coordinat2n, "0.00") = Format(coordinat2, "0.00") And DataGridView10.Item(2, i1).Value <> "Отв. №" Then

                                    Dim [while] As Integer = i1
                                    Try
                                        ' Trace with i = 0 and a match at i1 = 4: the row moves
                                        ' 4→3→2→1, and the step at ii = 1 is skipped, leaving it
                                        ' at i + 1. After the first move the row at each ii is the
                                        ' matched row itself, so the Visible test keeps checking
                                        ' that same row. If i1 = i + 1, nothing moves.
                                        For ii = [while] To i + 1 Step -1
                                            If DataGridView10.Rows(ii).Visible And Not ii = i + 1 Then


                                                DataGridView10.ClearSelection()
                                                DataGridView10.CurrentCell = DataGridView10.Item(3, ii)
                                                DataGridView10.Item(3, ii).Selected = True
                                                Try
                                                    With DataGridView10
                                                        Dim totalRows As Integer = .Rows.Count
                                                        Dim selectedRowIndex As Integer = .SelectedCells(0).OwningRow.Index
                                                        Dim shiftAmount As Integer = 1
                                                        If selectedRowIndex = 0 Then
                                                            Continue For
                                                        End If
                                                        Dim selectedColumnIndex As Integer = .SelectedCells(0).OwningColumn.Index
                                                        Dim selectedRow As DataGridViewRow = .Rows(selectedRowIndex)
                                                        .Rows.Remove(selectedRow)
                                                        .Rows.Insert(selectedRowIndex - shiftAmount, selectedRow)
                                                        .ClearSelection()
                                                        .Rows(selectedRowIndex - shiftAmount).Cells(selectedColumnIndex).Selected = True
                                                    End With
                                                Catch
                                                End Try
                                            End If
                                        Next
                                    Catch
                                    End Try


                                    ' Only the first match is used, so a row whose column-12 pair
                                    ' matches several rows gets just one of them next to it.
                                    Exit For
                                End If
                            End If
                        Next



                    End If
                Next
            Catch ex As Exception

            End Try

            'Ставим где координаты разные на большой дистанции, а объект находится ниже, то ставим объект ниже в конец

            Try
                Dim coordinat() As Double
                Dim coordinat1 As Double = 0
                Dim coordinat2 As Double = 0


                For i = 0 To DataGridView10.RowCount - 1

                    If DataGridView10.Rows(i).Visible Then

                        If DataGridView10.Item(2, i).Value = "Отв. №" Then

                            coordinat = DataGridView10.Item(11, i).Value
                            coordinat1 = coordinat(0)
                            coordinat2 = coordinat(1)

                            Dim neosn As Integer = 0

                            ' Searches all rows, hidden ones included, from index 0 for the first
                            ' row whose column-11 pair is strictly within 2 units of row i's in
                            ' both coordinates. This is a distance test, not the two-decimal match
                            ' used above.
                            For i1 = 0 To DataGridView10.RowCount - 1


                                If Not i = i1 Then
                                    Dim coordinatn() As Double = DataGridView10.Item(11, i1).Value
                                    Dim coordinat1n As Double = coordinatn(0)
                                    Dim coordinat2n As Double = coordinatn(1)

                                    If Math.Abs(coordinat1n - coordinat1) < 2 And Math.Abs(coordinat2n - coordinat2) < 2 Then

                                        Dim [while] As Integer = i1
                                        ' The flag is set for any near row, even one below i. In
                                        ' that case the loop below has no iterations, row i stays
                                        ' put, and the column-38 fallback is skipped.
                                        neosn = 1
                                        Try
                                            ' Moves row i up to i1 + 1, directly under the near
                                            ' row. With i = 5 and i1 = 1 it goes 5→4→3→2, and the
                                            ' step at i2 = 2 is skipped.
                                            For i2 = i To [while] + 1 Step -1

                                                If Not i2 = [while] + 1 Then

                                                    DataGridView10.ClearSelection()
                                                    DataGridView10.CurrentCell = DataGridView10.Item(3, i2)
                                                    DataGridView10.Item(3, i2).Selected = True
                                                    Try
                                                        With DataGridView10
                                                            Dim totalRows As Integer = .Rows.Count
                                                            Dim selectedRowIndex As Integer = .SelectedCells(0).OwningRow.Index
                                                            Dim shiftAmount As Integer = 1
                                                            If selectedRowIndex = 0 Then
                                                                Continue For
                                                            End If
                                                            Dim selectedColumnIndex As Integer = .SelectedCells(0).OwningColumn.Index
                                                            Dim selectedRow As DataGridViewRow = .Rows(selectedRowIndex)
                                                            .Rows.Remove(selectedRow)
                                                            .Rows.Insert(selectedRowIndex - shiftAmount, selectedRow)
                                                            .ClearSelection()
                                                            .Rows(selectedRowIndex - shiftAmount).Cells(selectedColumnIndex).Selected = True
                                                        End With
                                                    Catch
                                                    End Try

                                                End If

                                            Next
                                        Catch
                                        End Try


                                        Exit For
                                    End If
                                End If
                            Next
                            ' With no near row, scans from index 0 for the first other row ii
                            ' whose column-38 value is larger than row i's, and moves row i to
                            ' index ii, just before it. For example, i = 6 and ii = 2 moves it
                            ' 6→5→4→3→2, and the old row 2 shifts to 3. If that first larger row
                            ' lies below i, nothing moves. The < compares the two cell values as
                            ' Objects through late binding.
                            If neosn = 0 Then

                                For ii = 0 To DataGridView10.RowCount - 1

                                    If Not i = ii Then


                                        If DataGridView10(38, i).Value < DataGridView10(38, ii).Value Then

                                            Dim [while] As Integer = ii - 1

                                            Try
                                                For i2 = i To [while] + 1 Step -1

                                                    If Not i2 = [while] + 1 Then

                                                        DataGridView10.ClearSelection()
                                                        DataGridView10.CurrentCell = DataGridView10.Item(3, i2)
                                                        DataGridView10.Item(3, i2).Selected = True
                                                        Try
                                                            With DataGridView10
                                                                Dim totalRows As Integer = .Rows.Count
                                                                Dim selectedRowIndex As Integer = .SelectedCells(0).OwningRow.Index
                                                                Dim shiftAmount As Integer = 1
                                                                If selectedRowIndex = 0 Then
                                                                    Continue For
                                                                End If
                                                                Dim selectedColumnIndex As Integer = .SelectedCells(0).OwningColumn.Index
                                                                Dim selectedRow As DataGridViewRow = .Rows(selectedRowIndex)
                                                                .Rows.Remove(selectedRow)
                                                                .Rows.Insert(selectedRowIndex - shiftAmount, selectedRow)
                                                                .ClearSelection()
                                                                .Rows(selectedRowIndex - shiftAmount).Cells(selectedColumnIndex).Selected = True
                                                            End With
                                                        Catch
                                                        End Try

                                                    End If

                                                Next
                                            Catch
                                            End Try

                                            ' Only the first larger row is acted on.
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
