' Implements the editing tools for the DataGridView330 table, in which a row's role is set only by
' its background colour: a (255,192,192) pink row is a section, a yellow row is a category, and
' any other row is an ordinary item. The handlers number the rows, highlight the row under the
' mouse, move items up or down, clear or paste into cells, delete rows and sort items
' alphabetically. Every handler tests these colours to tell the row kinds apart, so the hover
' handlers must never recolour a pink or yellow cell, or that row would lose its role. Deleting a
' whole section or category only renumbers nothing, so the user is told to run numbering again
' afterwards. Most handlers wrap their work in Try blocks that swallow any exception.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlServerCe
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Numbers the table as one flat list: every row not marked pink gets the next counter value in
    ''' column 0, and pink rows are blanked. For example, rows pink, A, B, pink, C become "", "1",
    ''' "2", "", "3".
    ''' </summary>
    Private Sub ToolStripMenuItem51_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem51.Click
        Try
            Dim ii As Integer = 1
            For j = 0 To DataGridView330.RowCount - 1
                ' Unlike the other handlers here, this one tests the colour of column 0 rather
                ' than column 1.
                If DataGridView330.Item(0, j).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    DataGridView330.Item(0, j).Value = CStr(ii)
                    ii = ii + 1
                Else
                    DataGridView330.Item(0, j).Value = ""
                End If
            Next

            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100.
                Dim ttoast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!")
                ttoast.Height = rng.Next(100, 100)
                ttoast.Show()
            Catch ex As Exception


            End Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds hierarchical numbers in column 0. ii is the next section number, iv the next category
    ''' number within the current section, and v the next item number within the current category;
    ''' each new section resets iv and v, and each new category resets v. For example, the rows
    ''' pink, yellow, item, item, yellow, item, pink, item get "1", "1.1", "1.1.1", "1.1.2", "1.2",
    ''' "1.2.1", "2", "2.1".
    ''' </summary>
    Private Sub ToolStripMenuItem52_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem52.Click
        Try

            Dim ii As Integer = 1
            Dim iii As Integer = 1
            Dim iv As Integer = 1
            Dim v As Integer = 1
            Dim vi As Integer = 0
            For j = 0 To DataGridView330.RowCount - 1
                If DataGridView330.Item(0, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    ' When categories come before the first section, section numbering continues
                    ' after them. For example, yellow, item, pink gives "1", "1.1", "2". vi makes
                    ' this adjustment happen only once.
                    If ii = 1 And iv <> 1 And vi = 0 Then ii = iv : vi = 1
                    DataGridView330.Item(0, j).Value = CStr(ii)
                    ii = ii + 1 : iv = 1 : v = 1
                Else
                    ' A category takes "section.category", or just its own number while no section
                    ' has been seen yet (ii still 1).
                    If DataGridView330.Item(1, j).Style.BackColor = Color.Yellow Then
                        If ii = 1 Then

                            DataGridView330.Item(0, j).Value = CStr(iv)
                            iv = iv + 1 : v = 1
                        Else

                            DataGridView330.Item(0, j).Value = CStr(ii - 1) + "." + CStr(iv)
                            iv = iv + 1 : v = 1
                        End If
                    Else
                        ' An item is numbered under its category, or under its section when no
                        ' category has been seen since that section (iv reset to 1).
                        If ii = 1 Then

                            DataGridView330.Item(0, j).Value = CStr(iv - 1) + "." + CStr(v)
                            v = v + 1
                        Else
                            If iv = 1 Then

                                DataGridView330.Item(0, j).Value = CStr(ii - 1) + "." + CStr(v)
                                v = v + 1
                            Else
                                DataGridView330.Item(0, j).Value = CStr(ii - 1) + "." + CStr(iv - 1) + "." + CStr(v)
                                v = v + 1

                            End If

                        End If
                    End If
                End If
            Next
            Try
                Dim ttoast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!")
                ttoast.Height = rng.Next(100, 100)
                ttoast.Show()
            Catch ex As Exception


            End Try
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Undoes the hover highlight from CellMouseMove by painting the row white with black text when
    ''' the mouse leaves a cell.
    ''' </summary>
    Private Sub DataGridView330_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView330.CellMouseLeave
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For j = 0 To DataGridView330.ColumnCount - 1
                    ' Pink and yellow cells are skipped, because the colour is what marks section
                    ' and category rows for every other handler.
                    If DataGridView330.Item(j, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView330.Item(j, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        DataGridView330.Item(j, e.RowIndex).Style.BackColor = Color.White
                        DataGridView330.Item(j, e.RowIndex).Style.ForeColor = Color.Black
                    End If
                Next

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Highlights each cell of the row under the mouse. The colour depends on the shared setting
    ''' Первоначальная.STILLEPRPO, and any value other than 0, 1 or 2 leaves the row unchanged.
    ''' </summary>
    Private Sub DataGridView330_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView330.CellMouseMove
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For j = 0 To DataGridView330.ColumnCount - 1
                    If DataGridView330.Item(j, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView330.Item(j, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        ' Only setting 0 also forces black text. Settings 1 and 2 change only the
                        ' background.
                        If Первоначальная.STILLEPRPO = 0 Then
                            DataGridView330.Item(j, e.RowIndex).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView330.Item(j, e.RowIndex).Style.ForeColor = Color.Black
                        End If
                        If Первоначальная.STILLEPRPO = 1 Then

                            DataGridView330.Item(j, e.RowIndex).Style.BackColor = Color.FromArgb(224, 224, 224)


                        End If
                        If Первоначальная.STILLEPRPO = 2 Then

                            DataGridView330.Item(j, e.RowIndex).Style.BackColor = Color.MistyRose

                        End If
                    End If
                Next

            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Moves an ordinary item one row down within its group. Sections and categories are refused
    ''' with a message, and the move silently stops at the last row or when the next row is a
    ''' section or category.
    ''' </summary>
    Private Sub ToolStripButton67_Click(sender As Object, e As EventArgs) Handles ToolStripButton67.Click

        Try
            Dim jy As Integer
            jy = DataGridView330.CurrentRow.Index
            Dim parts As String() = DataGridView330(0, jy).Value.ToString.Split(".")
            If DataGridView330.Item(1, jy).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView330.Item(1, jy).Style.BackColor <> Color.Yellow Then
                Dim dataGridView As DataGridView = DataGridView330
                Dim rowCount As Integer = dataGridView.Rows.Count
                Dim i As Integer = dataGridView.SelectedCells(0).OwningRow.Index
                If i = rowCount - 1 Then Return
                If DataGridView330.Item(1, i + 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView330.Item(1, i + 1).Style.BackColor = Color.Yellow Then Return
                Dim colNum As Integer = dataGridView.SelectedCells(0).OwningColumn.Index
                Dim row As DataGridViewRow = dataGridView.Rows(i)
                ' Removing the row object and inserting it again keeps its cells and styles while
                ' placing it one position lower.
                dataGridView.Rows.Remove(row)
                dataGridView.Rows.Insert(i + 1, row)
                dataGridView.ClearSelection()
                ' The selection and current cell are moved along with the row, so that pressing
                ' the button repeatedly keeps moving the same item.
                dataGridView.Rows(i + 1).Cells(colNum).Selected = True
                dataGridView.CurrentCell = dataGridView.Rows(i + 1).Cells(colNum)
                Try
                    Dim vremname As String
                    ' The row carried its number with it, so the column 0 values of the two
                    ' positions are swapped back. For example, A "1.2" above B "1.3" becomes B
                    ' "1.2" above A "1.3", and the numbers stay in order.
                    vremname = DataGridView330.Item(0, jy).Value
                    DataGridView330.Item(0, jy).Value = DataGridView330.Item(0, jy + 1).Value
                    DataGridView330.Item(0, jy + 1).Value = vremname
                Catch ex As Exception

                End Try

            Else
                MsgBox("Данную строку нельзя опустить!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of ToolStripButton67: moves an ordinary item one row up. It stops at row 0 or when
    ''' the previous row is a section or category, and it swaps the column 0 numbers the same way.
    ''' </summary>
    Private Sub ToolStripButton68_Click(sender As Object, e As EventArgs) Handles ToolStripButton68.Click

        Try
            Dim jy As Integer
            jy = DataGridView330.CurrentRow.Index
            Dim parts As String() = DataGridView330(0, jy).Value.ToString.Split(".")
            If DataGridView330.Item(1, jy).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView330.Item(1, jy).Style.BackColor <> Color.Yellow Then
                Dim dataGridView As DataGridView = DataGridView330
                Dim rowCount As Integer = dataGridView.Rows.Count
                Dim i As Integer = dataGridView.SelectedCells(0).OwningRow.Index
                If i = 0 Then Return
                If DataGridView330.Item(1, i - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView330.Item(1, i - 1).Style.BackColor = Color.Yellow Then Return
                Dim colNum As Integer = dataGridView.SelectedCells(0).OwningColumn.Index
                Dim row As DataGridViewRow = dataGridView.Rows(i)
                dataGridView.Rows.Remove(row)
                dataGridView.Rows.Insert(i - 1, row)
                dataGridView.ClearSelection()
                dataGridView.Rows(i - 1).Cells(colNum).Selected = True
                dataGridView.CurrentCell = dataGridView.Rows(i - 1).Cells(colNum)
                Try
                    Dim vremname As String
                    vremname = DataGridView330.Item(0, jy).Value
                    DataGridView330.Item(0, jy).Value = DataGridView330.Item(0, jy - 1).Value
                    DataGridView330.Item(0, jy - 1).Value = vremname
                Catch ex As Exception

                End Try

            Else
                MsgBox("Данную строку нельзя поднять!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Delete clears every selected cell, and Ctrl+V writes the whole clipboard text into each
    ''' selected cell. Column 5 is skipped in both cases; a content click there deletes a row (see
    ''' CellContentClick).
    ''' </summary>
    Private Sub DataGridView330_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView330.KeyDown

        Try
            If e.KeyCode = Keys.Delete Then
                Dim i As Integer
                For i = 0 To DataGridView330.SelectedCells.Count - 1
                    If Not (DataGridView330.SelectedCells(i).ColumnIndex = 5) Then DataGridView330.SelectedCells(i).Value = ""
                Next
            End If
            If e.KeyCode = Keys.V And e.Control Then
                Dim i As Integer
                For i = 0 To DataGridView330.SelectedCells.Count - 1
                    If Not (DataGridView330.SelectedCells(i).ColumnIndex = 5) Then DataGridView330.SelectedCells(i).Value = Clipboard.GetText
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton69_Click(sender As Object, e As EventArgs) Handles ToolStripButton69.Click
        Try
            ' Inserts a blank row just below the current cell. If this throws, for example because
            ' there is no current cell, a row is appended at the end instead.
            DataGridView330.Rows.Insert(DataGridView330.CurrentCell.RowIndex + 1)
        Catch
            DataGridView330.Rows.Add()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the current row. An item is removed at once and the items after it are renumbered. A
    ''' category or section is removed with all of its rows after a confirmation, and the user is
    ''' asked to renumber.
    ''' </summary>
    Private Sub ToolStripButton70_Click(sender As Object, e As EventArgs) Handles ToolStripButton70.Click
        Try
            If DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                Dim parts As String()
                Dim jy As Integer
                jy = DataGridView330.CurrentRow.Index
                ' The deleted item's number, split on dots, becomes the starting number for the
                ' rows that move up into its place.
                parts = DataGridView330(0, jy).Value.ToString.Split(".")
                DataGridView330.Rows.RemoveAt(DataGridView330.CurrentRow.Index)
                ' Renumbering continues only until the next section or category row. For example,
                ' deleting "2.1.3" from 2.1.3, 2.1.4, 2.1.5 leaves 2.1.3, 2.1.4: the last part
                ' counts up from the deleted value.
                For j = jy To DataGridView330.Rows.Count - 1
                    If DataGridView330.Item(1, j).Style.BackColor = Color.Yellow Or DataGridView330.Item(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                        Exit For
                    Else
                        If parts.Length = 1 Then
                            DataGridView330.Item(0, j).Value = parts(0)
                            ' CInt parses the last part, and the incremented integer is stored
                            ' back into the string array by implicit conversion.
                            parts(0) = CInt(parts(0)) + 1
                        End If
                        If parts.Length = 2 Then
                            DataGridView330.Item(0, j).Value = parts(0) + "." + parts(1)
                            parts(1) = CInt(parts(1)) + 1
                        End If
                        If parts.Length = 3 Then
                            DataGridView330.Item(0, j).Value = parts(0) + "." + parts(1) + "." + parts(2)
                            parts(2) = CInt(parts(2)) + 1

                        End If

                    End If
                Next
            Else
                If DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                    Dim jy As Integer
                    Dim delstr As String = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                    Dim title As String = "Сообщение"
                    Dim style3 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                    ' Only Yes continues; No or Cancel leaves the table untouched.
                    Dim response3 As MsgBoxResult = MsgBox(delstr, style3 + MsgBoxStyle.Question + TopMostMsg, title)
                    If response3 = vbNo Or response3 = vbCancel Or response3 = vbAbort Or response3 = vbIgnore Then ' Evaluates response. 
                        Exit Sub
                    End If
                    jy = DataGridView330.CurrentRow.Index
                    Dim kl As Integer = jy
                    ' kl becomes the last row before the next section or category, or the last row
                    ' of the table when none follows.
                    For j = jy + 1 To DataGridView330.Rows.Count - 1
                        If DataGridView330.Item(1, j).Style.BackColor = Color.Yellow Or DataGridView330.Item(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                            Exit For
                        Else
                            kl = j
                        End If
                    Next
                    ' Rows are removed from the bottom up, so the indices still to be removed do
                    ' not shift.
                    For j = kl To jy Step -1

                        DataGridView330.Rows.RemoveAt(j)
                    Next
                    MsgBox("Категория удалена, выполните нумерацию!!!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    Dim jy As Integer
                    Dim delstr As String = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                    Dim title As String = "Сообщение"
                    Dim style3 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                    Dim response3 As MsgBoxResult = MsgBox(delstr, style3 + MsgBoxStyle.Question + TopMostMsg, title)
                    If response3 = vbNo Or response3 = vbCancel Or response3 = vbAbort Or response3 = vbIgnore Then ' Evaluates response. 
                        Exit Sub
                    End If
                    jy = DataGridView330.CurrentRow.Index
                    Dim kl As Integer = jy
                    ' Deleting a section stops only at the next pink row, so the categories and
                    ' items inside the section are removed with it.
                    For j = jy + 1 To DataGridView330.Rows.Count - 1
                        If DataGridView330.Item(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                            Exit For
                        Else
                            kl = j
                        End If
                    Next
                    For j = kl To jy Step -1

                        DataGridView330.Rows.RemoveAt(j)
                    Next
                    MsgBox("Раздел удален, выполните нумерацию!!!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same deletion as ToolStripButton70 when the content of a column 5 cell is
    ''' clicked. It acts on CurrentRow, which the click has just set.
    ''' </summary>
    Private Sub DataGridView330_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView330.CellContentClick
        Try
            If e.ColumnIndex = 5 Then
                If DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    Dim parts As String()
                    Dim jy As Integer
                    jy = DataGridView330.CurrentRow.Index
                    parts = DataGridView330(0, jy).Value.ToString.Split(".")
                    DataGridView330.Rows.RemoveAt(DataGridView330.CurrentRow.Index)
                    For j = jy To DataGridView330.Rows.Count - 1
                        If DataGridView330.Item(1, j).Style.BackColor = Color.Yellow Or DataGridView330.Item(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                            Exit For
                        Else
                            If parts.Length = 1 Then
                                DataGridView330.Item(0, j).Value = parts(0)
                                parts(0) = CInt(parts(0)) + 1
                            End If
                            If parts.Length = 2 Then
                                DataGridView330.Item(0, j).Value = parts(0) + "." + parts(1)
                                parts(1) = CInt(parts(1)) + 1
                            End If
                            If parts.Length = 3 Then
                                DataGridView330.Item(0, j).Value = parts(0) + "." + parts(1) + "." + parts(2)
                                parts(2) = CInt(parts(2)) + 1

                            End If

                        End If
                    Next
                Else
                    If DataGridView330.Item(1, DataGridView330.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim jy As Integer
                        Dim delstr As String = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                        Dim title As String = "Сообщение"
                        Dim style3 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim response3 As MsgBoxResult = MsgBox(delstr, style3 + MsgBoxStyle.Question + TopMostMsg, title)
                        If response3 = vbNo Or response3 = vbCancel Or response3 = vbAbort Or response3 = vbIgnore Then ' Evaluates response. 
                            Exit Sub
                        End If
                        jy = DataGridView330.CurrentRow.Index
                        Dim kl As Integer = jy
                        For j = jy + 1 To DataGridView330.Rows.Count - 1
                            If DataGridView330.Item(1, j).Style.BackColor = Color.Yellow Or DataGridView330.Item(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                Exit For
                            Else
                                kl = j
                            End If
                        Next
                        For j = kl To jy Step -1

                            DataGridView330.Rows.RemoveAt(j)
                        Next
                        MsgBox("Категория удалена, выполните нумерацию!!!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        Dim jy As Integer
                        Dim delstr As String = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                        Dim title As String = "Сообщение"
                        Dim style3 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim response3 As MsgBoxResult = MsgBox(delstr, style3 + MsgBoxStyle.Question + TopMostMsg, title)
                        If response3 = vbNo Or response3 = vbCancel Or response3 = vbAbort Or response3 = vbIgnore Then ' Evaluates response. 
                            Exit Sub
                        End If
                        jy = DataGridView330.CurrentRow.Index
                        Dim kl As Integer = jy
                        For j = jy + 1 To DataGridView330.Rows.Count - 1
                            If DataGridView330.Item(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                Exit For
                            Else
                                kl = j
                            End If
                        Next
                        For j = kl To jy Step -1

                            DataGridView330.Rows.RemoveAt(j)
                        Next
                        MsgBox("Раздел удален, выполните нумерацию!!!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If



            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Sorts the item rows between each section or category row and the next one by column 1.
    ''' Section and category rows keep their places.
    ''' </summary>
    Private Sub ToolStripButton71_Click(sender As Object, e As EventArgs) Handles ToolStripButton71.Click
        ' Asks the user to confirm before sorting, since the sort rewrites cell values in place.
        Try
            Dim title As String = "Сообщение"
            Dim delstr As String = "Отсортировать таблицу по алфавиту???"
            Dim style3 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim response3 As MsgBoxResult = MsgBox(delstr, style3 + MsgBoxStyle.Question + TopMostMsg, title)
            If response3 = vbNo Or response3 = vbCancel Or response3 = vbAbort Or response3 = vbIgnore Then ' Evaluates response. 
                Exit Sub
            End If
            Dim first As Integer = 0
            Dim delta As Integer = 0
            ' Sorting is triggered only at a section or category row. Item rows above the first
            ' such row are left unsorted.
            For j = 0 To DataGridView330.RowCount - 1
                If DataGridView330.Item(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView330.Item(1, j).Style.BackColor = Color.Yellow Then
                    first = j + 1
                    delta = DataGridView330.RowCount - first
                    ' When the grid shows a placeholder row for adding new rows, that row is
                    ' excluded from the group that reaches the end of the table.
                    If DataGridView330.AllowUserToAddRows Then delta = delta - 1
                    For r = first To DataGridView330.RowCount - 1
                        If DataGridView330.Item(1, r).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView330.Item(1, r).Style.BackColor = Color.Yellow Then
                            ' delta is the number of rows between this section or category row and
                            ' the next one, or up to the end of the table when none follows.
                            delta = r - first
                            Exit For
                        End If
                    Next
                    ' A group of zero or one rows is already in order, so it is skipped.
                    If delta > 1 Then
                        ' DataGridView23 is used as a scratch grid: columns 1 to 4 of the group
                        ' are copied into it so that its built-in Sort can order them.
                        DataGridView23.Rows.Clear()
                        For r = 0 To delta - 1
                            DataGridView23.Rows.Add()
                            DataGridView23.Item(1, r).Value = DataGridView330.Item(1, first + r).Value
                            DataGridView23.Item(2, r).Value = DataGridView330.Item(2, first + r).Value
                            DataGridView23.Item(3, r).Value = DataGridView330.Item(3, first + r).Value
                            DataGridView23.Item(4, r).Value = DataGridView330.Item(4, first + r).Value
                        Next
                        ' Sorts ascending by the value in column 1. The rows of columns 1 to 4
                        ' move together, so each item keeps its other fields.
                        DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)

                        ' Only columns 1 to 4 are written back, so the numbers in column 0 stay at
                        ' their positions while the items are reordered beneath them. For example,
                        ' items B, A under section "1" become A "1.1", B "1.2".
                        For r = 0 To delta - 1
                            DataGridView330.Item(1, first + r).Value = DataGridView23.Item(1, r).Value
                            DataGridView330.Item(2, first + r).Value = DataGridView23.Item(2, r).Value
                            DataGridView330.Item(3, first + r).Value = DataGridView23.Item(3, r).Value
                            DataGridView330.Item(4, first + r).Value = DataGridView23.Item(4, r).Value

                        Next
                        ' Clears the scratch grid so that no rows are left over for the next group
                        ' or the next sort.
                        DataGridView23.Rows.Clear()
                    End If
                End If

            Next
            MsgBox("Таблица отсортирована!!!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
        Catch
        End Try
    End Sub


End Class
