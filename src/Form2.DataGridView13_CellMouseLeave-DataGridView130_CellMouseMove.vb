' Gives DataGridView13 and DataGridView130 a row hover highlight, and lets a toolbar button sort
' blocks of their rows alphabetically. Cells coloured Yellow, Green, Maroon, dark gray (64,64,64)
' or pink (255,192,192) count as marked, and the hover handlers never recolour them. Every other
' cell in the hovered row takes a colour chosen by Первоначальная.STILLEPRPO on mouse move and is
' reset on mouse leave. The sort treats Yellow and pink cells in column 1 as block boundaries: it
' copies each block into DataGridView23, sorts it there by column 1 and writes the values back.
' VidSPEC picks which grid is sorted, 1 for DataGridView13 and 3 for DataGridView130.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the row the pointer leaves to black on white, skipping marked cells so that their
    ''' colour survives the hover. The hover colours set in DataGridView13_CellMouseMove are not in
    ''' the marked list, so this handler undoes them.
    ''' </summary>
    Private Sub DataGridView13_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView13.CellMouseLeave
        Try
            ' A RowIndex or ColumnIndex of -1 means a header cell, which has no data row to
            ' recolour.
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For i = 0 To DataGridView13.ColumnCount - 1
                    If DataGridView13(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView13(i, e.RowIndex).Style.BackColor <> Color.Green And DataGridView13(i, e.RowIndex).Style.BackColor <> Color.FromArgb(64, 64, 64) And DataGridView13(i, e.RowIndex).Style.BackColor <> Color.Maroon And DataGridView13(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        DataGridView13(i, e.RowIndex).Style.BackColor = Color.White
                        DataGridView13(i, e.RowIndex).Style.ForeColor = Color.Black
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Paints every unmarked cell of the hovered row ForestGreen, Gray or Red for STILLEPRPO 0, 1
    ''' or 2, always with white text. For any other STILLEPRPO value the background stays as it was
    ''' and only the text turns white. The event fires on every pointer movement, so the row is
    ''' repainted repeatedly while the pointer stays on it.
    ''' </summary>
    Private Sub DataGridView13_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView13.CellMouseMove
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For i = 0 To DataGridView13.ColumnCount - 1
                    If DataGridView13(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView13(i, e.RowIndex).Style.BackColor <> Color.Green And DataGridView13(i, e.RowIndex).Style.BackColor <> Color.FromArgb(64, 64, 64) And DataGridView13(i, e.RowIndex).Style.BackColor <> Color.Maroon And DataGridView13(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        If Первоначальная.STILLEPRPO = 0 Then DataGridView13(i, e.RowIndex).Style.BackColor = Color.ForestGreen
                        If Первоначальная.STILLEPRPO = 1 Then DataGridView13(i, e.RowIndex).Style.BackColor = Color.Gray
                        If Первоначальная.STILLEPRPO = 2 Then DataGridView13(i, e.RowIndex).Style.BackColor = Color.Red
                        DataGridView13(i, e.RowIndex).Style.ForeColor = Color.White
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After the user confirms, sorts by column 1 text each block of rows that follows a Yellow
    ''' row, in the grid chosen by VidSPEC. Only cell values move. Cell styles stay on their rows,
    ''' so the colour boundaries that define blocks do not shift while later blocks are scanned.
    ''' </summary>
    Private Sub ToolStripButton47_Click(sender As Object, e As EventArgs) Handles ToolStripButton47.Click
        Try
            If VidSPEC = 1 Then
                Dim MSG As String = "ОТСОРТИРОВАТЬ таблицу по алфавиту???"
                Dim Title As String
                Dim Style As MsgBoxStyle = vbYesNoCancel
                Title = "Сообщение"
                Dim vbmsg As MsgBoxResult
                vbmsg = MsgBox(MSG, Style + vbQuestion + TopMostMsg, Title)
                ' Only Yes carries on; No, Cancel and closing the box all end the handler.
                If vbmsg = vbNo Or vbmsg = vbCancel Or vbmsg = vbAbort Or vbmsg = vbIgnore Then
                    Exit Sub
                End If
                Dim n, n0 As Integer
                n = 0
                n0 = 0
                ' Every row is scanned, so each Yellow header in the grid gets its own block
                ' sorted in turn.
                For s = 0 To DataGridView13.RowCount - 1
                    ' A Yellow cell in column 1 marks a header, and the block is the rows after
                    ' it, starting at n.
                    If DataGridView13(1, s).Style.BackColor = Color.Yellow Then
                        n = s + 1
                        n0 = 0
                        ' Walks to the next Yellow or pink row, or to the last row, to find the
                        ' block size n0. Example: Yellow at row 2 and next Yellow at row 7 give n
                        ' = 3 and n0 = 7 - 3 = 4, which covers rows 3 to 6.
                        For s0 = n To DataGridView13.RowCount - 1
                            If DataGridView13(1, s0).Style.BackColor = Color.Yellow Or DataGridView13(1, s0).Style.BackColor = Color.FromArgb(255, 192, 192) Or s0 = DataGridView13.RowCount - 1 Then
                                n0 = s0 - n
                                ' When the block runs to the end of the grid, the last row belongs
                                ' to it and one more is counted. With 10 rows and Yellow at row 2,
                                ' s0 = 9 gives n0 = 9 - 3 + 1 = 7, rows 3 to 9. If the Yellow row
                                ' is itself the last row, this loop does not run and n0 stays 0.
                                If s0 = DataGridView13.RowCount - 1 And DataGridView13(1, s0).Style.BackColor <> Color.Yellow And DataGridView13(1, s0).Style.BackColor <> Color.FromArgb(255, 192, 192) Then n0 = n0 + 1
                                Exit For
                            End If
                        Next
                        ' Blocks of zero or one row need no sorting.
                        If n0 > 1 Then
                            ' DataGridView23 serves as a scratch grid whose rows line up one to
                            ' one with the block, row s1 holding grid row n + s1.
                            DataGridView23.Rows.Clear()
                            For s1 = 0 To n0 - 1
                                DataGridView23.Rows.Add()
                                ' Columns 1 to 7, 9 to 11 and 13 are carried. Values in columns 0,
                                ' 8 and 12 are not copied, so they stay on their original rows
                                ' while the others are reordered.
                                DataGridView23(1, s1).Value = DataGridView13(1, n + s1).Value
                                DataGridView23(2, s1).Value = DataGridView13(2, n + s1).Value
                                DataGridView23(3, s1).Value = DataGridView13(3, n + s1).Value
                                DataGridView23(4, s1).Value = DataGridView13(4, n + s1).Value
                                DataGridView23(5, s1).Value = DataGridView13(5, n + s1).Value
                                DataGridView23(6, s1).Value = DataGridView13(6, n + s1).Value
                                DataGridView23(7, s1).Value = DataGridView13(7, n + s1).Value
                                DataGridView23(9, s1).Value = DataGridView13(9, n + s1).Value
                                DataGridView23(10, s1).Value = DataGridView13(10, n + s1).Value
                                DataGridView23(11, s1).Value = DataGridView13(11, n + s1).Value
                                DataGridView23(13, s1).Value = DataGridView13(13, n + s1).Value
                            Next
                            ' DataGridView.Sort orders the scratch rows by the values in column 1,
                            ' ascending.
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            For s1 = 0 To n0 - 1
                                ' Writes back by position: sorted scratch row s1 replaces grid row
                                ' n + s1.
                                DataGridView13(1, n + s1).Value = DataGridView23(1, s1).Value
                                DataGridView13(2, n + s1).Value = DataGridView23(2, s1).Value
                                DataGridView13(3, n + s1).Value = DataGridView23(3, s1).Value
                                DataGridView13(4, n + s1).Value = DataGridView23(4, s1).Value
                                DataGridView13(5, n + s1).Value = DataGridView23(5, s1).Value
                                DataGridView13(6, n + s1).Value = DataGridView23(6, s1).Value
                                DataGridView13(7, n + s1).Value = DataGridView23(7, s1).Value
                                DataGridView13(9, n + s1).Value = DataGridView23(9, s1).Value
                                DataGridView13(10, n + s1).Value = DataGridView23(10, s1).Value
                                DataGridView13(11, n + s1).Value = DataGridView23(11, s1).Value
                                DataGridView13(13, n + s1).Value = DataGridView23(13, s1).Value
                            Next
                            ' Empties the scratch grid before the scan looks for the next block.
                            DataGridView23.Rows.Clear()
                        End If
                    End If
                Next
                ' Shown after the scan whether or not any block had more than one row.
                MsgBox("Таблица отсортирована!!!", vbInformation + vbSystemModal, "Сообщение")
            ElseIf VidSPEC = 3 Then
                Dim MSG As String = "Отсортировать таблицу по алфавиту???"
                Dim Title As String
                Dim Style As MsgBoxStyle = vbYesNoCancel
                Title = "Сообщение"
                Dim vbmsg As MsgBoxResult
                vbmsg = MsgBox(MSG, Style + vbQuestion + TopMostMsg, Title)
                If vbmsg = vbNo Or vbmsg = vbCancel Or vbmsg = vbAbort Or vbmsg = vbIgnore Then
                    Exit Sub
                End If
                Dim n, n0 As Integer
                n = 0
                n0 = 0
                Try
                    ' Removal runs from the last index down to 13, so each RemoveAt leaves the
                    ' indices still to be removed unchanged.
                    For w = DataGridView23.ColumnCount - 1 To 13 Step -1
                        DataGridView23.Columns.RemoveAt(w)
                    Next
                    ' Adds one combo box column for each DataGridView130 column from 13 on.
                    ' Provided DataGridView23 already had at least 13 columns, indices 13 and
                    ' higher then line up between the two grids.
                    For w = 13 To DataGridView130.ColumnCount - 1
                        Dim colss As New DataGridViewComboBoxColumn()
                        With colss
                            .HeaderText = "Combo"
                        End With
                        DataGridView23.Columns.Add(colss)
                    Next
                Catch ex As Exception
                End Try
                ' Same block scan and size calculation as the DataGridView13 branch, applied to
                ' DataGridView130.
                For s = 0 To DataGridView130.RowCount - 1
                    If DataGridView130(1, s).Style.BackColor = Color.Yellow Then
                        n = s + 1
                        n0 = 0
                        For s0 = n To DataGridView130.RowCount - 1
                            If DataGridView130(1, s0).Style.BackColor = Color.Yellow Or DataGridView130(1, s0).Style.BackColor = Color.FromArgb(255, 192, 192) Or s0 = DataGridView130.RowCount - 1 Then
                                n0 = s0 - n
                                If s0 = DataGridView130.RowCount - 1 And DataGridView130(1, s0).Style.BackColor <> Color.Yellow And DataGridView130(1, s0).Style.BackColor <> Color.FromArgb(255, 192, 192) Then n0 = n0 + 1
                                Exit For
                            End If
                        Next
                        If n0 > 1 Then
                            DataGridView23.Rows.Clear()
                            For s1 = 0 To n0 - 1
                                DataGridView23.Rows.Add()
                                DataGridView23(1, s1).Value = DataGridView130(1, n + s1).Value
                                DataGridView23(2, s1).Value = DataGridView130(2, n + s1).Value
                                DataGridView23(3, s1).Value = DataGridView130(3, n + s1).Value
                                DataGridView23(4, s1).Value = DataGridView130(4, n + s1).Value
                                DataGridView23(5, s1).Value = DataGridView130(5, n + s1).Value
                                DataGridView23(6, s1).Value = DataGridView130(6, n + s1).Value
                                DataGridView23(7, s1).Value = DataGridView130(7, n + s1).Value
                                DataGridView23(9, s1).Value = DataGridView130(9, n + s1).Value
                                DataGridView23(10, s1).Value = DataGridView130(10, n + s1).Value
                                DataGridView23(11, s1).Value = DataGridView130(11, n + s1).Value
                                ' Here every column from 13 to the end is carried, not only column
                                ' 13 as in the DataGridView13 branch.
                                For s0 = 13 To DataGridView130.ColumnCount - 1
                                    DataGridView23(s0, s1).Value = DataGridView130(s0, n + s1).Value
                                Next
                            Next
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            For s1 = 0 To n0 - 1
                                DataGridView130(1, n + s1).Value = DataGridView23(1, s1).Value
                                DataGridView130(2, n + s1).Value = DataGridView23(2, s1).Value
                                DataGridView130(3, n + s1).Value = DataGridView23(3, s1).Value
                                DataGridView130(4, n + s1).Value = DataGridView23(4, s1).Value
                                DataGridView130(5, n + s1).Value = DataGridView23(5, s1).Value
                                DataGridView130(6, n + s1).Value = DataGridView23(6, s1).Value
                                DataGridView130(7, n + s1).Value = DataGridView23(7, s1).Value
                                DataGridView130(9, n + s1).Value = DataGridView23(9, s1).Value
                                DataGridView130(10, n + s1).Value = DataGridView23(10, s1).Value
                                DataGridView130(11, n + s1).Value = DataGridView23(11, s1).Value
                                For s0 = 13 To DataGridView130.ColumnCount - 1
                                    DataGridView130(s0, n + s1).Value = DataGridView23(s0, s1).Value
                                Next
                            Next
                            DataGridView23.Rows.Clear()
                        End If
                    End If
                Next
                MsgBox("Таблица отсортирована!!!", vbInformation + vbSystemModal, "Сообщение")
            Else
                ' Any VidSPEC other than 1 or 3 only shows this notice, and nothing is sorted.
                MsgBox("Не для поопорной спецификации №2!!!", vbInformation + vbSystemModal, "Сообщение")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Columns 0 to 12 of the row being left return to black on white. Columns 13 and higher return
    ''' to a pale tint picked by STILLEPRPO: light green for 0, light gray for 1, MistyRose for 2.
    ''' For any other STILLEPRPO value those cells keep whatever background they had, and only their
    ''' text turns black.
    ''' </summary>
    Private Sub DataGridView130_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView130.CellMouseLeave
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For i = 0 To 12
                    If DataGridView130(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView130(i, e.RowIndex).Style.BackColor <> Color.Green And DataGridView130(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView130(i, e.RowIndex).Style.BackColor <> Color.FromArgb(64, 64, 64) And DataGridView130(i, e.RowIndex).Style.BackColor <> Color.Maroon Then
                        DataGridView130(i, e.RowIndex).Style.BackColor = Color.White
                        DataGridView130(i, e.RowIndex).Style.ForeColor = Color.Black
                    End If
                Next
                ' The tinted range starts at index 13, the same boundary from which the VidSPEC 3
                ' sort copies columns in a loop.
                For i = 13 To DataGridView130.ColumnCount - 1
                    If DataGridView130(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView130(i, e.RowIndex).Style.BackColor <> Color.Green And DataGridView130(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView130(i, e.RowIndex).Style.BackColor <> Color.FromArgb(64, 64, 64) And DataGridView130(i, e.RowIndex).Style.BackColor <> Color.Maroon Then
                        If Первоначальная.STILLEPRPO = 0 Then DataGridView130(i, e.RowIndex).Style.BackColor = Color.FromArgb(192, 255, 192)
                        If Первоначальная.STILLEPRPO = 1 Then DataGridView130(i, e.RowIndex).Style.BackColor = Color.FromArgb(224, 224, 224)
                        If Первоначальная.STILLEPRPO = 2 Then DataGridView130(i, e.RowIndex).Style.BackColor = Color.MistyRose
                        DataGridView130(i, e.RowIndex).Style.ForeColor = Color.Black
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same hover painting as DataGridView13_CellMouseMove, over every column of DataGridView130
    ''' including those from 13 on, so DataGridView130_CellMouseLeave is what restores their pale
    ''' tint.
    ''' </summary>
    Private Sub DataGridView130_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView130.CellMouseMove
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For i = 0 To DataGridView130.ColumnCount - 1
                    If DataGridView130(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView130(i, e.RowIndex).Style.BackColor <> Color.Green And DataGridView130(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView130(i, e.RowIndex).Style.BackColor <> Color.FromArgb(64, 64, 64) And DataGridView130(i, e.RowIndex).Style.BackColor <> Color.Maroon Then
                        If Первоначальная.STILLEPRPO = 0 Then DataGridView130(i, e.RowIndex).Style.BackColor = Color.ForestGreen
                        If Первоначальная.STILLEPRPO = 1 Then DataGridView130(i, e.RowIndex).Style.BackColor = Color.Gray
                        If Первоначальная.STILLEPRPO = 2 Then DataGridView130(i, e.RowIndex).Style.BackColor = Color.Red
                        DataGridView130(i, e.RowIndex).Style.ForeColor = Color.White
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
