' Toolbar handlers on Form2 that add, delete, move and print rows of a specification grid whose
' rows are grouped into blocks marked by cell colours. VidSPEC chooses the grid: 3 sends every
' edit to DataGridView130, and any other value sends it to DataGridView13. Header rows are marked
' by column 1 being yellow or the pink 255,192,192, and in DataGridView13 also by column 0 being
' green, dark grey 64,64,64 or maroon. Deleting, renumbering and moving stop at these rows, so
' each works inside one block. Column 0 holds a dotted position number, and every handler swallows
' exceptions in an empty Catch, so a failure just ends the click with no message.
Imports System, System.Data, System.Data.SqlServerCe, System.Data.SQLite, System.Math
Imports System.Drawing, System.Drawing.Printing, System.Windows.Forms
Imports Microsoft.VisualBasic
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mode value read by each handler here: 3 selects DataGridView130 and add mode 130, 2 requires
    ''' a green-marked row before adding, and any other value works on DataGridView13 with add mode
    ''' 2.
    ''' </summary>
    Public VidSPEC As Integer

    ''' <summary>
    ''' Checks the selection in mode 2, then opens the Добавить form in add mode 130 (VidSPEC 3) or
    ''' 2 (otherwise) and disables this form; nothing in this handler enables Form2 again.
    ''' </summary>
    Private Sub ToolStripButton25_Click(sender As Object, e As EventArgs) Handles ToolStripButton25.Click
        Try
            If VidSPEC = 2 Then
                ' A row index of -1 means no grid row is current, so there is nothing to add into.
                If DataGridView13.CurrentCell.RowIndex = -1 Then
                    MsgBox("Выберите опору, куда Вы хотите добавить позицию или первую строку, если хотите добавить провод!!!", 16 + 4096, "Ошибка")
                    Exit Sub
                End If
                ' In mode 2 the current row must have a green column 0 and must not be row 0; Or
                ' evaluates both sides, so row 0 is refused even when it is green.
                If DataGridView13.Item(0, DataGridView13.CurrentCell.RowIndex).Style.BackColor <> Color.Green Or DataGridView13.CurrentCell.RowIndex = 0 Then
                    MsgBox("Выберите строку опоры!!!", 16 + 4096, "Ошибка")
                    Exit Sub
                End If
            End If

            Добавить.CheckBox1.Visible = 0

            If VidSPEC = 3 Then
                Добавить.CheckBox2.Visible = True
                ' Both branches call Show and set the same mode; MOZHNO only moves from 0 to 1 the
                ' first time the add form is opened from this button.
                If MOZHNO = 0 Then
                    Добавить.Show()
                    Добавить.dobavit = 130
                    MOZHNO = 1
                Else
                    Добавить.Show()
                    Добавить.dobavit = 130
                End If
            Else
                Добавить.CheckBox2.Visible = True
                If MOZHNO = 0 Then
                    Добавить.Show()
                    Добавить.dobavit = 2
                    MOZHNO = 1
                Else
                    Добавить.Show()
                    Добавить.dobavit = 2
                End If
            End If
            ' Show does not wait for Добавить to close, so dobavit is already set when Form2 is
            ' disabled, and the grid cannot be edited while the add form is open.
            Enabled = False

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Deletes the current row, or a whole yellow category or pink section after confirmation, then
    ''' decides again whether column 11 should be shown.
    ''' </summary>
    Private Sub ToolStripButton24_Click(sender As Object, e As EventArgs) Handles ToolStripButton24.Click
        Try
            If VidSPEC = 3 Then
                ' Branch for an ordinary item row: only that row is removed, and the numbers below
                ' it are shifted back by one.
                If DataGridView130.Item(1, DataGridView130.CurrentRow.Index).Style.BackColor <> Color.Yellow And
                    DataGridView130.Item(1, DataGridView130.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    Dim nabors As String()
                    Dim copiy As Integer
                    copiy = DataGridView130.CurrentRow.Index
                    ' The number of the row being deleted is split on dots before removal, e.g.
                    ' "2.3" gives {"2","3"}; it becomes the number of the row that slides into its
                    ' place.
                    nabors = DataGridView130.Item(0, copiy).Value.ToString.Split(".")
                    DataGridView130.Rows.RemoveAt(DataGridView130.CurrentRow.Index)
                    ' After RemoveAt the rows below move up one, so copiy now indexes the former
                    ' next row; the loop walks down until the next header row.
                    For i = copiy To DataGridView130.Rows.Count - 1
                        If (DataGridView130.Item(1, i).Style.BackColor = Color.Yellow Or
                            DataGridView130.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192)) Then Exit For
                        ' nabors keeps its length, so exactly one of these three Ifs runs per row,
                        ' and only the last part is incremented. E.g. deleting 2.3 above rows 2.4
                        ' and 2.5 renumbers them to 2.3 and 2.4. Numbers with more than three
                        ' parts leave the rows unchanged, and a non-numeric part makes CInt throw,
                        ' ending the loop in the outer Catch.
                        If nabors.Length = 1 Then
                            DataGridView130.Item(0, i).Value = nabors(0)
                            nabors(0) = CInt(nabors(0)) + 1
                        End If
                        If nabors.Length = 2 Then
                            DataGridView130.Item(0, i).Value = nabors(0) & "." & nabors(1)
                            nabors(1) = CInt(nabors(1)) + 1
                        End If
                        If nabors.Length = 3 Then
                            DataGridView130.Item(0, i).Value = nabors(0) & "." & nabors(1) & "." & nabors(2)
                            nabors(2) = CInt(nabors(2)) + 1
                        End If

                    Next
                Else
                    ' A yellow row heads a category; everything up to the next yellow or pink row
                    ' belongs to it.
                    If DataGridView130.Item(1, DataGridView130.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim ras As MsgBoxResult = MsgBox("Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + 4096, "Сообщение")
                        ' Only Yes continues; No, Cancel or closing the box leaves the grid
                        ' untouched and also skips the column 11 update below.
                        If ras = MsgBoxResult.No Or ras = MsgBoxResult.Cancel Or ras = MsgBoxResult.Abort Or ras = MsgBoxResult.Ignore Then Exit Sub
                        Dim nachalokatigoriy As Integer
                        Dim konekatigoriy As Integer
                        Dim j As Integer
                        nachalokatigoriy = DataGridView130.CurrentRow.Index
                        j = nachalokatigoriy
                        ' j ends on the last row before the next header, or on the last grid row
                        ' if no header follows; e.g. a header at 5, items at 6 to 8 and a header
                        ' at 9 give the range 5 to 8.
                        For i = nachalokatigoriy + 1 To DataGridView130.Rows.Count - 1
                            If (DataGridView130.Item(1, i).Style.BackColor = Color.Yellow Or
                            DataGridView130.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192)) Then Exit For
                            j = i
                        Next
                        konekatigoriy = j
                        ' Rows are removed from the bottom up so the lower indices still in the
                        ' range stay valid; removing from the top would shift rows and skip some.
                        For i = konekatigoriy To nachalokatigoriy Step -1
                            DataGridView130.Rows.RemoveAt(i)
                        Next
                        ' The numbers of the rows that remain are not changed here.
                        MsgBox("Категория удалена, выполните нумерацию!!!", 64 + 4096, "Сообщение")
                    Else
                        ' The scan for a pink section stops only at the next pink row, so yellow
                        ' categories inside the section are deleted with it.
                        Dim ras As MsgBoxResult = MsgBox("Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + 4096, "Сообщение")
                        If ras = MsgBoxResult.No Or ras = MsgBoxResult.Cancel Or ras = MsgBoxResult.Abort Or ras = MsgBoxResult.Ignore Then Exit Sub
                        Dim nachalokatigoriy As Integer
                        Dim konekatigoriy As Integer
                        Dim j As Integer
                        nachalokatigoriy = DataGridView130.CurrentRow.Index
                        j = nachalokatigoriy
                        For i = nachalokatigoriy + 1 To DataGridView130.Rows.Count - 1
                            If (DataGridView130.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192)) Then Exit For
                            j = i
                        Next
                        konekatigoriy = j
                        For i = konekatigoriy To nachalokatigoriy Step -1
                            DataGridView130.Rows.RemoveAt(i)
                        Next
                        MsgBox("Раздел удален, выполните нумерацию!!!", 64 + 4096, "Сообщение")
                    End If

                End If
                Try
                    ' Column 11 is shown only if some row has a non-empty column 10 value; it is
                    ' checked again because the deleted rows may have held the only such values.
                    DataGridView130.Columns(11).Visible = False
                    For i = 0 To DataGridView130.RowCount - 1
                        If DataGridView130.Item(10, i).Value <> "" And DataGridView130.Item(10, i).Value <> Nothing Then
                            DataGridView130.Columns(11).Visible = True
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
            Else
                ' Same logic for DataGridView13, except that item renumbering and category
                ' deletion also stop at rows whose column 0 is green, dark grey 64,64,64 or
                ' maroon.
                If DataGridView13.Item(1, DataGridView13.CurrentRow.Index).Style.BackColor <> Color.Yellow And
                    DataGridView13.Item(1, DataGridView13.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    Dim nabors As String()
                    Dim copiy As Integer
                    copiy = DataGridView13.CurrentRow.Index
                    ' Same capture as in the other grid: the deleted row's dotted number seeds the
                    ' renumbering of the rows below.
                    nabors = DataGridView13.Item(0, copiy).Value.ToString.Split(".")
                    DataGridView13.Rows.RemoveAt(DataGridView13.CurrentRow.Index)
                    For i = copiy To DataGridView13.Rows.Count - 1
                        If (DataGridView13.Item(1, i).Style.BackColor = Color.Yellow Or
                            DataGridView13.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Or
                            DataGridView13.Item(0, i).Style.BackColor = Color.Green Or DataGridView13.Item(0, i).Style.BackColor = Color.FromArgb(64, 64, 64) Or DataGridView13.Item(0, i).Style.BackColor = Color.Maroon) Then Exit For
                        If nabors.Length = 1 Then
                            DataGridView13.Item(0, i).Value = nabors(0)
                            nabors(0) = CInt(nabors(0)) + 1
                        End If
                        If nabors.Length = 2 Then
                            DataGridView13.Item(0, i).Value = nabors(0) & "." & nabors(1)
                            nabors(1) = CInt(nabors(1)) + 1
                        End If
                        If nabors.Length = 3 Then
                            DataGridView13.Item(0, i).Value = nabors(0) & "." & nabors(1) & "." & nabors(2)
                            nabors(2) = CInt(nabors(2)) + 1
                        End If

                    Next
                Else
                    If DataGridView13.Item(1, DataGridView13.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim ras As MsgBoxResult = MsgBox("Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + 4096, "Сообщение")
                        If ras = MsgBoxResult.No Or ras = MsgBoxResult.Cancel Or ras = MsgBoxResult.Abort Or ras = MsgBoxResult.Ignore Then Exit Sub
                        Dim nachalokatigoriy As Integer
                        Dim konekatigoriy As Integer
                        Dim j As Integer
                        nachalokatigoriy = DataGridView13.CurrentRow.Index
                        j = nachalokatigoriy
                        ' j ends on the last row before any yellow, pink, green, dark grey or
                        ' maroon marker, and that range is removed bottom-up.
                        For i = nachalokatigoriy + 1 To DataGridView13.Rows.Count - 1
                            If (DataGridView13.Item(1, i).Style.BackColor = Color.Yellow Or
                            DataGridView13.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Or
                            DataGridView13.Item(0, i).Style.BackColor = Color.Green Or DataGridView13.Item(0, i).Style.BackColor = Color.FromArgb(64, 64, 64) Or DataGridView13.Item(0, i).Style.BackColor = Color.Maroon) Then Exit For
                            j = i
                        Next
                        konekatigoriy = j
                        For i = konekatigoriy To nachalokatigoriy Step -1
                            DataGridView13.Rows.RemoveAt(i)
                        Next
                        MsgBox("Категория удалена, выполните нумерацию!!!", 64 + 4096, "Сообщение")
                    Else
                        Dim ras As MsgBoxResult = MsgBox("Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + 4096, "Сообщение")
                        If ras = MsgBoxResult.No Or ras = MsgBoxResult.Cancel Or ras = MsgBoxResult.Abort Or ras = MsgBoxResult.Ignore Then Exit Sub
                        Dim nachalokatigoriy As Integer
                        Dim konekatigoriy As Integer
                        Dim j As Integer
                        nachalokatigoriy = DataGridView13.CurrentRow.Index
                        j = nachalokatigoriy
                        ' A section in this grid ends only at the next pink row, so green, dark
                        ' grey and maroon rows inside it are deleted too.
                        For i = nachalokatigoriy + 1 To DataGridView13.Rows.Count - 1
                            If (DataGridView13.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192)) Then Exit For
                            j = i
                        Next
                        konekatigoriy = j
                        For i = konekatigoriy To nachalokatigoriy Step -1
                            DataGridView13.Rows.RemoveAt(i)
                        Next
                        MsgBox("Раздел удален, выполните нумерацию!!!", 64 + 4096, "Сообщение")

                    End If

                End If
                Try
                    DataGridView13.Columns(11).Visible = False
                    For i = 0 To DataGridView13.RowCount - 1
                        ' Same column 11 rule for DataGridView13: it becomes visible as soon as
                        ' one row has a value in column 10.
                        If DataGridView13.Item(10, i).Value <> "" And DataGridView13.Item(10, i).Value <> Nothing Then
                            DataGridView13.Columns(11).Visible = True
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves the current item row down one place inside its block and swaps the column 0 numbers,
    ''' so the numbers stay in row order.
    ''' </summary>
    Private Sub ToolStripButton22_Click(sender As Object, e As EventArgs) Handles ToolStripButton22.Click
        Try
            If VidSPEC = 3 Then
                Dim i As Integer
                i = DataGridView130.CurrentRow.Index
                ' Yellow and pink header rows cannot be moved.
                If DataGridView130.Item(1, i).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView130.Item(1, i).Style.BackColor <> Color.Yellow Then
                    With DataGridView130
                        Dim c As Integer = .Rows.Count
                        Dim Row As Integer
                        ' Row comes from the first selected cell while i comes from the current
                        ' row; the swap below relies on both being the same row.
                        Row = .SelectedCells(0).OwningRow.Index
                        ' The last row cannot go lower.
                        If Row = c - 1 Then Exit Sub
                        ' The row may not pass into the next block; only column 1 colours count as
                        ' a boundary here.
                        If DataGridView130.Item(1, Row + 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView130.Item(1, Row + 1).Style.BackColor = Color.Yellow Then
                            Exit Sub
                        End If
                        Dim Col = .SelectedCells(0).OwningColumn.Index
                        Dim RowToMove As DataGridViewRow = .Rows(Row)
                        ' After Remove the old next row sits at Row, so inserting at Row + 1
                        ' places the moved row directly below it.
                        .Rows.Remove(RowToMove)
                        .Rows.Insert(Row + 1, RowToMove)
                        ' Selection and current cell follow the moved row, so pressing the button
                        ' again keeps moving the same row.
                        .ClearSelection()
                        .Rows(Row + 1).Cells(Col).Selected = True
                        .CurrentCell = .Rows(Row + 1).Cells(Col)
                        Try
                            ' E.g. A "1.1" at i and B "1.2" at i + 1: after the move B is at i
                            ' still holding "1.2" and A at i + 1 holds "1.1"; swapping gives B
                            ' "1.1" and A "1.2".
                            Dim zamen As String
                            zamen = DataGridView130.Item(0, i).Value
                            DataGridView130.Item(0, i).Value = DataGridView130.Item(0, i + 1).Value
                            DataGridView130.Item(0, i + 1).Value = zamen
                        Catch ex As Exception
                        End Try
                    End With
                Else
                    MsgBox("Данную строку нельзя опустить!!!", 16 + 4096, "Ошибка")
                End If
            Else
                Dim i As Integer
                i = DataGridView13.CurrentRow.Index
                If DataGridView13.Item(1, i).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView13.Item(1, i).Style.BackColor <> Color.Yellow Then
                    With DataGridView13
                        Dim c As Integer = .Rows.Count
                        Dim Row As Integer
                        Row = .SelectedCells(0).OwningRow.Index
                        If Row = c - 1 Then Exit Sub
                        ' In DataGridView13 the move also stops only at yellow or pink rows;
                        ' column 0 colours are not checked here.
                        If DataGridView13.Item(1, Row + 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView13.Item(1, Row + 1).Style.BackColor = Color.Yellow Then
                            Exit Sub
                        End If
                        Dim Col = .SelectedCells(0).OwningColumn.Index
                        Dim RowToMove As DataGridViewRow = .Rows(Row)
                        .Rows.Remove(RowToMove)
                        .Rows.Insert(Row + 1, RowToMove)
                        .ClearSelection()
                        .Rows(Row + 1).Cells(Col).Selected = True
                        .CurrentCell = .Rows(Row + 1).Cells(Col)
                        Try
                            ' Same swap as above, so the row now at i takes the lower number.
                            Dim zamen As String
                            zamen = DataGridView13.Item(0, i).Value
                            DataGridView13.Item(0, i).Value = DataGridView13.Item(0, i + 1).Value
                            DataGridView13.Item(0, i + 1).Value = zamen
                        Catch ex As Exception
                        End Try
                    End With
                Else
                    MsgBox("Данную строку нельзя опустить!!!", 16 + 4096, "Ошибка")
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the move-down handler: moves the current item row up one place within its block
    ''' and swaps the numbers.
    ''' </summary>
    Private Sub ToolStripButton23_Click(sender As Object, e As EventArgs) Handles ToolStripButton23.Click
        Try
            If VidSPEC = 3 Then
                Dim i As Integer
                i = DataGridView130.CurrentRow.Index
                Dim nabors As String() = DataGridView130.Item(0, i).Value.ToString.Split(".")
                If DataGridView130.Item(1, i).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView130.Item(1, i).Style.BackColor <> Color.Yellow Then
                    With DataGridView130
                        Dim c As Integer = .Rows.Count
                        Dim Row As Integer
                        Row = .SelectedCells(0).OwningRow.Index
                        ' The first row cannot go higher.
                        If Row = 0 Then Exit Sub
                        ' Moving up may not cross the yellow or pink header that opens the block.
                        If DataGridView130.Item(1, Row - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView130.Item(1, Row - 1).Style.BackColor = Color.Yellow Then
                            Exit Sub
                        End If
                        Dim Col = .SelectedCells(0).OwningColumn.Index
                        Dim RowToMove As DataGridViewRow = .Rows(Row)
                        .Rows.Remove(RowToMove)
                        ' Inserting at Row - 1 after removal puts the row just above the one that
                        ' preceded it.
                        .Rows.Insert(Row - 1, RowToMove)
                        .ClearSelection()
                        .Rows(Row - 1).Cells(Col).Selected = True
                        .CurrentCell = .Rows(Row - 1).Cells(Col)
                        Try
                            ' E.g. B "1.2" at i moves above A "1.1"; A is now at i holding "1.1"
                            ' and B at i - 1 holds "1.2", and the swap gives B "1.1" and A "1.2".
                            Dim zamen As String
                            zamen = DataGridView130.Item(0, i).Value
                            DataGridView130.Item(0, i).Value = DataGridView130.Item(0, i - 1).Value
                            DataGridView130.Item(0, i - 1).Value = zamen
                        Catch ex As Exception
                        End Try
                    End With
                Else
                    MsgBox("Данную строку нельзя поднять!!!", 16 + 4096, "Ошибка")
                End If
            Else
                Dim i As Integer
                i = DataGridView13.CurrentRow.Index
                ' Same header test as the DataGridView130 branch, applied to DataGridView13.
                Dim nabors As String() = DataGridView13.Item(0, i).Value.ToString.Split(".")
                If DataGridView13.Item(1, i).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView13.Item(1, i).Style.BackColor <> Color.Yellow Then
                    With DataGridView13
                        Dim c As Integer = .Rows.Count
                        Dim Row As Integer
                        Row = .SelectedCells(0).OwningRow.Index
                        If Row = 0 Then Exit Sub
                        If DataGridView13.Item(1, Row - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView13.Item(1, Row - 1).Style.BackColor = Color.Yellow Then
                            Exit Sub
                        End If
                        Dim Col = .SelectedCells(0).OwningColumn.Index
                        Dim RowToMove As DataGridViewRow = .Rows(Row)
                        .Rows.Remove(RowToMove)
                        .Rows.Insert(Row - 1, RowToMove)
                        .ClearSelection()
                        .Rows(Row - 1).Cells(Col).Selected = True
                        ' Keeping the current cell on the moved row lets repeated clicks move it
                        ' further up.
                        .CurrentCell = .Rows(Row - 1).Cells(Col)
                        Try
                            Dim zamen As String
                            zamen = DataGridView13.Item(0, i).Value
                            DataGridView13.Item(0, i).Value = DataGridView13.Item(0, i - 1).Value
                            DataGridView13.Item(0, i - 1).Value = zamen
                        Catch ex As Exception
                        End Try
                    End With
                Else
                    MsgBox("Данную строку нельзя поднять!!!", 16 + 4096, "Ошибка")
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Prints DataGridView13 with two caption strings after confirmation, whatever the value of
    ''' VidSPEC.
    ''' </summary>
    Private Sub ToolStripButton26_Click(sender As Object, e As EventArgs) Handles ToolStripButton26.Click
        Try
            ' An empty DataGridView13 stops the print even when DataGridView130 is the grid in
            ' use.
            If DataGridView13.RowCount = 0 Then
                MsgBox("Заполни общую СПЕЦИЦИФИКАЦИЮ!!!", 16 + 4096, "Ошибка")
                Exit Sub
            End If
            Dim ras As MsgBoxResult = MsgBox("Вы уверены, что хотите распечатать ТАБЛИЦУ???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + 4096, "Сообщение")
            ' Only Yes continues to the print.
            If ras = MsgBoxResult.No Or ras = MsgBoxResult.Cancel Or ras = MsgBoxResult.Abort Or ras = MsgBoxResult.Ignore Then Exit Sub

            ' Columns 8, 11 and 12 are left out of the printout. Once StartPrint returns, 8 and
            ' 12 are shown again and 11 gets back the visibility it had before printing.
            Dim vidimost11 As Boolean = DataGridView13.Columns(11).Visible
            DataGridView13.Columns(8).Visible = False
            DataGridView13.Columns(11).Visible = False
            DataGridView13.Columns(12).Visible = False

            ' If StartPrint throws, the Catch skips the three lines after it and columns 8, 11 and
            ' 12 stay hidden.
            DataGridViewPrinter.StartPrint(DataGridView13, True, True, "Итоговая спецификация!", "Для расчета СМР!!!")
            DataGridView13.Columns(8).Visible = True
            DataGridView13.Columns(11).Visible = vidimost11
            DataGridView13.Columns(12).Visible = True
        Catch ex As Exception
        End Try
    End Sub
End Class
