' Gathers the section names used by checked rows of DataGridView100 and shows them in the
' Form2_Настройки dialog. It also handles the extra-works grid DataGridView33: hover highlighting,
' clearing and pasting cells, moving rows up or down, inserting rows and deleting rows with
' renumbering. Row roles are read only from the back color of column 1. Yellow marks a category
' row and the pink (255,192,192) color marks a section row, so the move, delete and hover code
' skips or stops at those colors. RAZDELV and RAZDELVgot are shared '^'-joined lists that stay in
' parallel: the first button builds them once and reuses them on later clicks. Every handler
' swallows exceptions, so a failure just ends the action.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form


#Region "Колонка Стоимость в таблице доп.работ"
    ''' <summary>
    ''' Fills the settings dialog's grid with one row per section name, then opens it modally with
    ''' VID set to 2. When RAZDELV is empty the names are collected from DataGridView100 and saved
    ''' into RAZDELV and RAZDELVgot. Otherwise the grid is rebuilt from those saved lists, so any
    ''' edits kept in RAZDELVgot are shown again. Any exception anywhere ends the handler in the
    ''' outer Catch, and the dialog is then not shown.
    ''' </summary>
    Private Sub ToolStripButton48_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton48.Click
        Try
            ' Clears rows left from an earlier opening, so row indexes below start at 0 and the
            ' number in column 0 matches position.
            Form2_Настройки.DataGridView1.RowCount = 0
            ' Each "1"/other flag picks item 1 or item 0 of its combo box. Any value other than
            ' "1", including an empty string, picks item 0.
            If SORTV1 = "1" Then
                Form2_Настройки.ToolStripComboBox3.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox3.SelectedIndex = 0
            End If
            If SORTV2 = "1" Then
                Form2_Настройки.ToolStripComboBox1.SelectedIndex = 1
            Else
                Form2_Настройки.ToolStripComboBox1.SelectedIndex = 0
            End If
            Dim flag As Integer
            ' An empty RAZDELV means the section list has not been built yet. Once built it is
            ' never empty again, because it always starts with the placeholder name.
            If RAZDELV = "" Then
                RAZDELV = "!Раздел отсутствует"
                RAZDELVgot = "!Раздел отсутствует"
                ' The placeholder is always row 0, numbered "1". It takes part in the duplicate
                ' check below, so a real section with the same text is not added twice.
                Form2_Настройки.DataGridView1.Rows.Add()
                Form2_Настройки.DataGridView1.Item(0, 0).Value = "1"
                Form2_Настройки.DataGridView1.Item(1, 0).Value = "!Раздел отсутствует"
                ' Only rows whose column 1 is not yellow and whose column 0 check value is True
                ' contribute section names.
                For i = 0 To DataGridView100.Rows.Count - 1
                    If DataGridView100.Item(1, i).Style.BackColor <> Color.Yellow And DataGridView100.Item(0, i).Value = True Then
                        ' Column 13 is read as a '*'-separated list in groups of four, where the
                        ' fourth field of each group is a section name. Empty and "0" mean no
                        ' list.
                        If DataGridView100.Item(13, i).Value <> "" And DataGridView100.Item(13, i).Value <> "0" Then
                            Dim CENNIK As String = DataGridView100.Item(13, i).Value.ToString
                            Dim delimetr As String() = {"*"}
                            Dim Split As String() = CENNIK.Split(delimetr, StringSplitOptions.None)
                            ' The loop bound is the part count divided by 4, minus 1. With 8
                            ' parts, groups 0 and 1 are read and fields 3 and 7 are taken. With 6
                            ' parts the bound is 0.5, so only field 3 is read.
                            For ss = 0 To (Split.Length / 4) - 1
                                If Split(ss * 4 + 3) <> "" Then
                                    flag = 0
                                    ' Linear search over column 1 for an exact match. Each name is
                                    ' added only once, and names keep the order in which they are
                                    ' first met.
                                    For m = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                        If Form2_Настройки.DataGridView1.Item(1, m).Value = Split(ss * 4 + 3) Then
                                            flag = 1
                                            Exit For
                                        End If
                                    Next
                                    If flag = 0 Then
                                        Form2_Настройки.DataGridView1.Rows.Add()
                                        ' The number is taken from RowCount after the add, so
                                        ' numbering is 1-based. The third row added gets "3".
                                        Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                        Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = Split(ss * 4 + 3)
                                        Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = Split(ss * 4 + 3)
                                        ' Both lists get the same name at the same position. The
                                        ' else branch depends on this, because it pairs the two
                                        ' lists by index.
                                        RAZDELV = RAZDELV & "^" & Split(ss * 4 + 3)
                                        RAZDELVgot = RAZDELVgot & "^" & Split(ss * 4 + 3)
                                    End If
                                End If
                            Next
                        End If
                        ' Errors while parsing column 7 are caught here, so one malformed row only
                        ' loses its own column 7 names and the scan goes on to the next row.
                        Try
                            Dim TEXT As String = DataGridView100.Item(7, i).Value
                            ' Column 7 holds '^'-separated entries. Only entries that contain '#'
                            ' are used, and the first ';' field before the '#' is the section
                            ' name. An example entry is "Name;x#a*b".
                            If TEXT <> "0" And TEXT <> "" Then
                                Dim delimetr1 As String() = {"^"}
                                Dim Split1 As String() = TEXT.Split(delimetr1, StringSplitOptions.None)
                                For ss = 0 To Split1.Length - 1
                                    If Split1(ss).Contains("#") Then
                                        Dim delimetr2 As String() = {"#"}
                                        Dim Split2 As String() = Split1(ss).Split(delimetr2, StringSplitOptions.None)

                                        ' An entry adds its name only when the text after '#' is
                                        ' not empty. An entry "Name#" adds nothing.
                                        If Split2(1) <> "" Then
                                            Dim delimetr3 As String() = {"*"}
                                            Dim Split3 As String() = Split2(1).Split(delimetr3, StringSplitOptions.None)
                                            Dim delimetr4 As String() = {";"}
                                            Dim Split4 As String() = Split2(0).Split(delimetr4, StringSplitOptions.None)
                                            If Split4(0) <> "" Then
                                                flag = 0
                                                For m = 0 To Form2_Настройки.DataGridView1.RowCount - 1
                                                    If Form2_Настройки.DataGridView1.Item(1, m).Value = Split4(0) Then
                                                        flag = 1
                                                        Exit For
                                                    End If
                                                Next
                                                If flag = 0 Then
                                                    Form2_Настройки.DataGridView1.Rows.Add()
                                                    Form2_Настройки.DataGridView1.Item(0, Form2_Настройки.DataGridView1.RowCount - 1).Value = CStr(Form2_Настройки.DataGridView1.RowCount)
                                                    Form2_Настройки.DataGridView1.Item(1, Form2_Настройки.DataGridView1.RowCount - 1).Value = Split4(0)
                                                    Form2_Настройки.DataGridView1.Item(2, Form2_Настройки.DataGridView1.RowCount - 1).Value = Split4(0)

                                                    RAZDELV = RAZDELV & "^" & Split4(0)
                                                    RAZDELVgot = RAZDELVgot & "^" & Split4(0)
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Else
                ' Rebuilds the grid from the saved lists. The i-th entries of RAZDELV and
                ' RAZDELVgot go into columns 1 and 2 of row i, with the number i+1 in column 0.
                ' The first entry is the placeholder built above.
                Dim delimetr As String() = {"^"}
                Dim Split As String() = RAZDELV.Split(delimetr, StringSplitOptions.None)
                Dim SplitGot As String() = RAZDELVgot.Split(delimetr, StringSplitOptions.None)
                For i = 0 To Split.Length - 1
                    Form2_Настройки.DataGridView1.Rows.Add()
                    Form2_Настройки.DataGridView1.Item(0, i).Value = CStr(i + 1)
                    Form2_Настройки.DataGridView1.Item(1, i).Value = Split(i)
                    Form2_Настройки.DataGridView1.Item(2, i).Value = SplitGot(i)
                Next
            End If
            ' VID is set before ShowDialog, so the dialog can read which mode opened it. The call
            ' blocks until the dialog closes.
            Form2_Настройки.VID = 2
            Form2_Настройки.ShowDialog(Me)
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "Нумерация доп.работ"
    ''' <summary>
    ''' Ends the hover highlight by restoring white background and black text to every cell in the
    ''' row. Category and section rows keep their own colors.
    ''' </summary>
    Private Sub DataGridView33_CellMouseLeave(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView33.CellMouseLeave
        Try
            ' Index -1 means a header cell. The And is not short-circuiting, but both checks are
            ' plain comparisons, so that is harmless here.
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For i = 0 To DataGridView33.ColumnCount - 1
                    ' A yellow or pink cell marks a category or section row. Those cells must
                    ' never be recolored, or the structure checks elsewhere would stop recognising
                    ' them.
                    If DataGridView33.Item(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView33.Item(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        DataGridView33.Item(i, e.RowIndex).Style.BackColor = System.Drawing.Color.White
                        DataGridView33.Item(i, e.RowIndex).Style.ForeColor = System.Drawing.Color.Black
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Highlights the whole row under the mouse. Each cell that is not yellow or pink gets white
    ''' text and a back color chosen by Первоначальная.STILLEPRPO. Moving within one row fires leave
    ''' and then move, so the row is reset and then highlighted again.
    ''' </summary>
    Private Sub DataGridView33_CellMouseMove(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView33.CellMouseMove
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For i = 0 To DataGridView33.ColumnCount - 1
                    If DataGridView33.Item(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView33.Item(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        ' 0 gives ForestGreen, 1 gives Gray and 2 gives Red. Any other value
                        ' leaves the back color unchanged, but the text still turns white.
                        If Первоначальная.STILLEPRPO = 0 Then
                            DataGridView33.Item(i, e.RowIndex).Style.BackColor = Color.ForestGreen
                        End If
                        If Первоначальная.STILLEPRPO = 1 Then
                            DataGridView33.Item(i, e.RowIndex).Style.BackColor = Color.Gray
                        End If
                        If Первоначальная.STILLEPRPO = 2 Then
                            DataGridView33.Item(i, e.RowIndex).Style.BackColor = Color.Red
                        End If

                        DataGridView33.Item(i, e.RowIndex).Style.ForeColor = System.Drawing.Color.White
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Delete empties every selected cell. Ctrl+V writes the same clipboard text into every
    ''' selected cell. Column 5 is excluded from both because clicking it deletes the row.
    ''' </summary>
    Private Sub DataGridView33_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridView33.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                For i = 0 To DataGridView33.SelectedCells.Count - 1
                    If DataGridView33.SelectedCells(i).ColumnIndex <> 5 Then
                        DataGridView33.SelectedCells(i).Value = ""
                    End If
                Next
            End If
            ' The whole clipboard text goes into each cell as is. Multi-line or tab-separated text
            ' is not spread across cells.
            If e.KeyCode = Keys.V And e.Control = True Then
                For i = 0 To DataGridView33.SelectedCells.Count - 1
                    If DataGridView33.SelectedCells(i).ColumnIndex <> 5 Then
                        DataGridView33.SelectedCells(i).Value = Clipboard.GetText
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Moves the current ordinary row down by one. Category and section rows cannot move, and a row
    ''' cannot cross one, so rows stay inside their group.
    ''' </summary>
    Private Sub ToolStripButton54_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton54.Click
        Try
            Dim gg As Integer = DataGridView33.CurrentRow.Index
            Dim delimetr As String() = {"."}
            Dim Split As String() = Convert.ToString(DataGridView33.Item(0, gg).Value).Split(delimetr, StringSplitOptions.None)
            ' A yellow or pink current row is refused with a message. Only plain work rows can be
            ' moved.
            If DataGridView33.Item(1, gg).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView33.Item(1, gg).Style.BackColor <> Color.Yellow Then
                With DataGridView33
                    Dim LastRow = .Rows.Count
                    Dim SelectedRow = .SelectedCells(0).OwningRow.Index
                    ' The last row has nowhere to go. The check uses the first selected cell, not
                    ' the current row.
                    If SelectedRow = LastRow - 1 Then Exit Sub
                    ' A row directly followed by a category or section row stays put, so work rows
                    ' never leave their group.
                    If DataGridView33.Item(1, SelectedRow + 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView33.Item(1, SelectedRow + 1).Style.BackColor = Color.Yellow Then Exit Sub
                    Dim SelectedColumn = .SelectedCells(0).OwningColumn.Index
                    Dim row As DataGridViewRow = .Rows(SelectedRow)
                    ' The row object is removed and inserted again one place lower, so its cell
                    ' values and styles move with it. Selection and the current cell are then
                    ' placed on the moved row in the same column.
                    .Rows.Remove(row)
                    .Rows.Insert(SelectedRow + 1, row)
                    .ClearSelection()
                    .Rows(SelectedRow + 1).Cells(SelectedColumn).Selected = True
                    .CurrentCell = .Rows(SelectedRow + 1).Cells(SelectedColumn)
                    ' Swaps the numbers back after the move so that numbering still follows
                    ' position. With A at 2.1 and B at 2.2, moving A down first gives B 2.2 and A
                    ' 2.1, and the swap turns this into B 2.1 and A 2.2.
                    Try
                        Dim TEXT1 As String = DataGridView33.Item(0, gg).Value
                        DataGridView33.Item(0, gg).Value = DataGridView33.Item(0, gg + 1).Value
                        DataGridView33.Item(0, gg + 1).Value = TEXT1
                    Catch ex As Exception

                    End Try
                End With
            Else
                MsgBox("Данную строку нельзя опустить!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Moves the current ordinary row up by one. It mirrors the move-down button: the same color
    ''' checks, then a row move followed by a swap of the number column.
    ''' </summary>
    Private Sub ToolStripButton55_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton55.Click
        Try
            Dim gg As Integer = DataGridView33.CurrentRow.Index
            Dim delimetr As String() = {"."}
            Dim Split As String() = Convert.ToString(DataGridView33.Item(0, gg).Value).Split(delimetr, StringSplitOptions.None)
            If DataGridView33.Item(1, gg).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView33.Item(1, gg).Style.BackColor <> Color.Yellow Then
                With DataGridView33
                    Dim LastRow = .Rows.Count
                    Dim SelectedRow = .SelectedCells(0).OwningRow.Index
                    ' Row 0 cannot move up.
                    If SelectedRow = 0 Then Exit Sub
                    ' A row directly below a category or section row stays put, so it cannot leave
                    ' its group upward.
                    If DataGridView33.Item(1, SelectedRow - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Or DataGridView33.Item(1, SelectedRow - 1).Style.BackColor = Color.Yellow Then Exit Sub

                    Dim SelectedColumn = .SelectedCells(0).OwningColumn.Index
                    Dim row As DataGridViewRow = .Rows(SelectedRow)
                    .Rows.Remove(row)
                    ' Removing at SelectedRow and inserting at SelectedRow-1 places the row just
                    ' above its former upper neighbour.
                    .Rows.Insert(SelectedRow - 1, row)
                    .ClearSelection()
                    .Rows(SelectedRow - 1).Cells(SelectedColumn).Selected = True
                    .CurrentCell = .Rows(SelectedRow - 1).Cells(SelectedColumn)

                    ' Swaps the numbers back, so the row that moved up takes its neighbour's
                    ' smaller number and the neighbour takes the larger one.
                    Try
                        Dim TEXT1 As String = DataGridView33.Item(0, gg).Value
                        DataGridView33.Item(0, gg).Value = DataGridView33.Item(0, gg - 1).Value
                        DataGridView33.Item(0, gg - 1).Value = TEXT1
                    Catch ex As Exception

                    End Try
                End With
            Else
                MsgBox("Данную строку нельзя поднять!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Inserts an empty row just below the current cell's row.
    ''' </summary>
    Private Sub ToolStripButton56_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton56.Click
        Try
            DataGridView33.Rows.Insert(DataGridView33.CurrentCell.RowIndex + 1)
        Catch ex As Exception
            ' With no current cell the insert throws, and the row is added at the end of the grid
            ' instead.
            DataGridView33.Rows.Add()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the current row. A plain work row is removed and the rows after it in the same group
    ''' are renumbered. A category or section row is deleted together with its contents after a
    ''' confirmation, and then no renumbering is done.
    ''' </summary>
    Private Sub ToolStripButton57_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton57.Click
        Try
            ' Column 1's back color decides the case: plain row, yellow category, or otherwise a
            ' pink section.
            If DataGridView33.Item(1, DataGridView33.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView33.Item(1, DataGridView33.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                Dim gg As Integer = DataGridView33.CurrentRow.Index
                Dim delimetr As String() = {"."}
                ' RemoveEmptyEntries drops empty parts, so "2.3." splits into two parts, the same
                ' as "2.3".
                Dim Split As String() = Convert.ToString(DataGridView33.Item(0, gg).Value).Split(delimetr, StringSplitOptions.RemoveEmptyEntries)
                DataGridView33.Rows.RemoveAt(DataGridView33.CurrentRow.Index)
                ' Renumbering starts from the deleted row's own number and raises only its last
                ' part. Deleting 2.3 from 2.1–2.5 turns 2.4 into 2.3 and 2.5 into 2.4. Numbers
                ' after one with more than three parts, or none, are left as they were. A
                ' non-numeric part ends the loop in the outer Catch after the row is already gone.
                For j = gg To DataGridView33.Rows.Count - 1
                    If DataGridView33.Item(1, j).Style.BackColor = Color.Yellow Or DataGridView33.Item(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                    If Split.Length = 1 Then
                        DataGridView33.Item(0, j).Value = Split(0)
                        Split(0) = CInt(Split(0)) + 1
                    End If
                    If Split.Length = 2 Then
                        DataGridView33.Item(0, j).Value = Split(0) & "." & Split(1)
                        Split(1) = CInt(Split(1)) + 1
                    End If
                    If Split.Length = 3 Then
                        DataGridView33.Item(0, j).Value = Split(0) & "." & Split(1) & "." & Split(2)
                        Split(2) = CInt(Split(2)) + 1
                    End If
                Next
            Else
                ' Deleting a category removes it and every following row up to the next category
                ' or section row.
                If DataGridView33.Item(1, DataGridView33.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                    Dim Mess11 As String
                    Dim Style11 As MsgBoxStyle
                    Dim Title11 As String
                    Dim Response11 As MsgBoxResult
                    Mess11 = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                    Style11 = vbYesNoCancel
                    Title11 = "Сообщение"
                    Response11 = MsgBox(Mess11, Style11 + vbQuestion + TopMostMsg, Title11)
                    ' Only Yes goes on. No, Cancel, Abort and Ignore all leave the grid unchanged.
                    If Response11 = vbNo Then Exit Sub
                    If Response11 = vbCancel Then Exit Sub
                    If Response11 = vbAbort Then Exit Sub
                    If Response11 = vbIgnore Then Exit Sub

                    Dim gg As Integer = DataGridView33.CurrentRow.Index
                    Dim txt4 As Integer = gg
                    ' Finds the last row of the category. txt4 ends at the row just before the
                    ' next yellow or pink row, or at the last grid row.
                    For j = gg + 1 To DataGridView33.Rows.Count - 1
                        If DataGridView33.Item(1, j).Style.BackColor = Color.Yellow Or DataGridView33.Item(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                        txt4 = j
                    Next
                    ' Rows are removed from the bottom up, so each RemoveAt index still points to
                    ' the intended row. Removing upward would shift the rows that are still
                    ' waiting to be removed.
                    For j = txt4 To gg Step -1
                        DataGridView33.Rows.RemoveAt(j)
                    Next
                    ' Rows after the removed block keep their old numbers, so the user is told to
                    ' renumber.
                    MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    Dim Mess11 As String
                    Dim Style11 As MsgBoxStyle
                    Dim Title11 As String
                    Dim Response11 As MsgBoxResult
                    Mess11 = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                    Style11 = vbYesNoCancel
                    Title11 = "Сообщение"
                    Response11 = MsgBox(Mess11, Style11 + vbQuestion + TopMostMsg, Title11)
                    If Response11 = vbNo Then Exit Sub
                    If Response11 = vbCancel Then Exit Sub
                    If Response11 = vbAbort Then Exit Sub
                    If Response11 = vbIgnore Then Exit Sub

                    ' Deleting a section removes it and everything after it up to the next pink
                    ' row, including any yellow categories inside it.
                    Dim gg As Integer = DataGridView33.CurrentRow.Index
                    Dim txt4 As Integer = gg
                    For j = gg + 1 To DataGridView33.Rows.Count - 1
                        ' Only a pink row ends the section. Yellow rows are swallowed, unlike in
                        ' the category case.
                        If DataGridView33.Item(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                        txt4 = j
                    Next
                    For j = txt4 To gg Step -1
                        DataGridView33.Rows.RemoveAt(j)
                    Next
                    MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Clicking content in column 5 deletes the current row with the same rules as the delete
    ''' button: renumber after a plain row, or ask and remove a whole category or section.
    ''' </summary>
    Private Sub DataGridView33_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView33.CellContentClick
        Try
            ' Only column 5 acts. Other columns are left to normal editing.
            If e.ColumnIndex = 5 Then
                If DataGridView33.Item(1, DataGridView33.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView33.Item(1, DataGridView33.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    Dim gg As Integer = DataGridView33.CurrentRow.Index
                    Dim delimetr As String() = {"."}
                    ' The deleted row's number, split on '.', is the starting value for
                    ' renumbering the rows that follow.
                    Dim Split As String() = Convert.ToString(DataGridView33.Item(0, gg).Value).Split(delimetr, StringSplitOptions.RemoveEmptyEntries)
                    DataGridView33.Rows.RemoveAt(DataGridView33.CurrentRow.Index)
                    ' From the removed row's place to the next yellow or pink row, each row gets
                    ' the running number and then its last part goes up by 1. Deleting 3 from 1–5
                    ' gives 3 and 4 to the old 4 and 5.
                    For j = gg To DataGridView33.Rows.Count - 1
                        If DataGridView33.Item(1, j).Style.BackColor = Color.Yellow Or DataGridView33.Item(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                        If Split.Length = 1 Then
                            DataGridView33.Item(0, j).Value = Split(0)
                            Split(0) = CInt(Split(0)) + 1
                        End If
                        If Split.Length = 2 Then
                            DataGridView33.Item(0, j).Value = Split(0) & "." & Split(1)
                            Split(1) = CInt(Split(1)) + 1
                        End If
                        If Split.Length = 3 Then
                            DataGridView33.Item(0, j).Value = Split(0) & "." & Split(1) & "." & Split(2)
                            Split(2) = CInt(Split(2)) + 1
                        End If
                    Next
                Else
                    If DataGridView33.Item(1, DataGridView33.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim Mess11 As String
                        Dim Style11 As MsgBoxStyle
                        Dim Title11 As String
                        Dim Response11 As MsgBoxResult
                        Mess11 = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                        Style11 = vbYesNoCancel
                        Title11 = "Сообщение"
                        Response11 = MsgBox(Mess11, Style11 + vbQuestion + TopMostMsg, Title11)
                        If Response11 = vbNo Then Exit Sub
                        If Response11 = vbCancel Then Exit Sub
                        If Response11 = vbAbort Then Exit Sub
                        If Response11 = vbIgnore Then Exit Sub

                        ' The category block is measured from the current row, and each row is
                        ' then removed from its end back to the start.
                        Dim gg As Integer = DataGridView33.CurrentRow.Index
                        Dim txt4 As Integer = gg
                        For j = gg + 1 To DataGridView33.Rows.Count - 1
                            If DataGridView33.Item(1, j).Style.BackColor = Color.Yellow Or DataGridView33.Item(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                            txt4 = j
                        Next
                        For j = txt4 To gg Step -1
                            DataGridView33.Rows.RemoveAt(j)
                        Next
                        MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        Dim Mess11 As String
                        Dim Style11 As MsgBoxStyle
                        Dim Title11 As String
                        Dim Response11 As MsgBoxResult
                        Mess11 = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                        Style11 = vbYesNoCancel
                        Title11 = "Сообщение"
                        Response11 = MsgBox(Mess11, Style11 + vbQuestion + TopMostMsg, Title11)
                        If Response11 = vbNo Then Exit Sub
                        If Response11 = vbCancel Then Exit Sub
                        If Response11 = vbAbort Then Exit Sub
                        If Response11 = vbIgnore Then Exit Sub

                        Dim gg As Integer = DataGridView33.CurrentRow.Index
                        Dim txt4 As Integer = gg
                        ' Only the next pink section row ends the search, so categories inside the
                        ' section are deleted with it.
                        For j = gg + 1 To DataGridView33.Rows.Count - 1
                            If DataGridView33.Item(1, j).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                            txt4 = j
                        Next
                        For j = txt4 To gg Step -1
                            DataGridView33.Rows.RemoveAt(j)
                        Next
                        MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
