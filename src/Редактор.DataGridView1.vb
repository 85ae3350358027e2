' Drives the editing grid of the form: a mouse press on a cell fills that column's context-menu
' editor with the cell's value and decides, from the row's checkbox in column 1 and its text in
' columns 2 and 7, which columns offer a context menu. Hover handlers tint the row under the
' pointer in a shade chosen by Первоначальная.STILLEPRPO and turn it back to white on leave, while
' cells colored gray, red, yellow, green or dark red keep their color. In an enabled row, a click
' on columns 30–39 flips the cell's boolean value, and the dirty-state handler ends editing there
' at once. stroka and stroka1 hold the row and column of the last pressed cell. Each handler
' catches and discards any exception.
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row and column index of the last pressed cell, set by CellMouseDown; stroka alone is also
    ''' set early when column 16 is pressed.
    ''' </summary>
    Public stroka, stroka1 As Integer

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripTextBox2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripTextBox3 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripTextBox4 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripTextBox5 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripTextBox6 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ContextMenuStrip8 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripComboBox8 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ContextMenuStrip9 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStrip10 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripComboBox10 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox7 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ContextMenuStrip13 As System.Windows.Forms.ContextMenuStrip

    ''' <summary>
    ''' Clearing CurrentCell as soon as a cell in columns 30–39 turns dirty ends the edit, so the
    ''' value change is written to the cell at once instead of when focus moves; with no current
    ''' cell the property access throws and the exception is discarded.
    ''' </summary>
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        Try
            If DataGridView1.CurrentCell.ColumnIndex >= 30 And DataGridView1.CurrentCell.ColumnIndex <= 39 Then
                If DataGridView1.IsCurrentCellDirty Then DataGridView1.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CellMouseDown(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        Try
            ' A press in column 1 only selects the cell and records its position; the block below
            ' needs a column greater than 1, so the menu setup never runs for the checkbox column.
            If e.ColumnIndex = 1 Then DataGridView1.Item(e.ColumnIndex, e.RowIndex).Selected = True : stroka = e.RowIndex : stroka1 = e.ColumnIndex
            ' Header presses (row -1) and the first two columns are excluded; selection is cleared
            ' so only the pressed cell stays selected.
            If e.ColumnIndex > 1 And e.RowIndex >= 0 Then
                DataGridView1.ClearSelection()
                ' Columns 2, 4, 5 and 6 copy the cell value into their text box, so the context
                ' menu opens already holding the current text.
                If e.ColumnIndex = 2 Then ToolStripTextBox2.Text = DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value
                If e.ColumnIndex = 4 Then ToolStripTextBox4.Text = DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value
                If e.ColumnIndex = 5 Then ToolStripTextBox5.Text = DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value
                If e.ColumnIndex = 6 Then ToolStripTextBox6.Text = DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value
                If e.ColumnIndex = 7 Then
                    ' The list is rebuilt on every press from the two fixed kinds; a cell value
                    ' that is neither, say "X", is appended as a third item so that setting Text
                    ' can show it.
                    ToolStripComboBox7.Items.Clear()
                    ToolStripComboBox7.Items.Add("Магистральная линия")
                    ToolStripComboBox7.Items.Add("Ответвительная линия")
                    If Not ToolStripComboBox7.Items.Contains(DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value) Then ToolStripComboBox7.Items.Add(DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value)
                    ToolStripComboBox7.Text = DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value
                End If
                If e.ColumnIndex = 8 Then
                    ToolStripComboBox8.Items.Clear()
                    Try
                        ' The choices for column 8 are copied item by item from Form1.ComboBox1,
                        ' with the current value appended when it is missing.
                        For i = 0 To Form1.ComboBox1.Items.Count - 1
                            ToolStripComboBox8.Items.Add(Form1.ComboBox1.Items(i))
                        Next
                        If Not ToolStripComboBox8.Items.Contains(DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value) Then ToolStripComboBox8.Items.Add(DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value)
                        ToolStripComboBox8.Text = DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value
                    Catch ex As Exception
                    End Try
                End If
                If e.ColumnIndex = 10 Then
                    ToolStripComboBox10.Items.Clear()
                    Try
                        ' Column 10 offers the column 1 values of those
                        ' Первоначальная_База.DataGridView3 rows whose column 11 equals this row's
                        ' column 8 and whose column 3 matches a count taken from this row's column
                        ' 9.
                        For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            If Convert.ToString(Первоначальная_База.DataGridView3.Item(11, i).Value) = Convert.ToString(DataGridView1.Item(8, e.RowIndex).Value) Then
                                ' With no "х(" in column 9 the count is the number of
                                ' ";"-separated parts: "a;b;c" gives 3, and an empty cell still
                                ' gives 1.
                                Dim prov() As String = Convert.ToString(DataGridView1.Item(9, e.RowIndex).Value).Split(";")
                                If Convert.ToString(DataGridView1.Item(9, e.RowIndex).Value).Contains("х(") = True Then
                                    ' With "х(" present, the text before the first "х" is compared
                                    ' instead; for "4х(…)" the rows whose column 3 is "4" are
                                    ' offered.
                                    Dim vn() As String = DataGridView1.Item(9, e.RowIndex).Value.ToString.Split("х")
                                    If Convert.ToString(Первоначальная_База.DataGridView3.Item(3, i).Value) = vn(0) Then ToolStripComboBox10.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value)
                                Else
                                    If Convert.ToString(Первоначальная_База.DataGridView3.Item(3, i).Value) = CStr(prov.Length) Then ToolStripComboBox10.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value)
                                End If
                            End If
                        Next
                        ' As with the other lists, the cell's current value is appended when it is
                        ' absent, so the combo box can display it.
                        If Not ToolStripComboBox10.Items.Contains(DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value) Then ToolStripComboBox10.Items.Add(DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value)
                        ToolStripComboBox10.Text = DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value
                    Catch ex As Exception
                    End Try
                End If
                ' For an unchecked row, clearing the menus of columns 2, 3, 4, 8, 9, 10, 12 and 13
                ' means a right-click on those columns opens nothing until a checked row is
                ' pressed.
                If DataGridView1.Item(1, e.RowIndex).Value = False Then
                    DataGridView1.Columns(2).ContextMenuStrip = Nothing
                    DataGridView1.Columns(3).ContextMenuStrip = Nothing
                    DataGridView1.Columns(13).ContextMenuStrip = Nothing
                    DataGridView1.Columns(4).ContextMenuStrip = Nothing
                    DataGridView1.Columns(8).ContextMenuStrip = Nothing
                    DataGridView1.Columns(9).ContextMenuStrip = Nothing
                    DataGridView1.Columns(10).ContextMenuStrip = Nothing
                    DataGridView1.Columns(12).ContextMenuStrip = Nothing
                Else
                    ' For a checked row, columns 4 and 9 get their menus back at once; the other
                    ' columns are decided only when that column itself is pressed.
                    DataGridView1.Columns(4).ContextMenuStrip = ContextMenuStrip4
                    DataGridView1.Columns(9).ContextMenuStrip = ContextMenuStrip9
                    If e.ColumnIndex = 2 Then
                        ' Rows whose column 7 is "Ответвительная линия" get no menu on column 2;
                        ' any other row refills the text box and attaches ContextMenuStrip2.
                        If DataGridView1.Item(7, e.RowIndex).Value = "Ответвительная линия" Then
                            DataGridView1.Columns(2).ContextMenuStrip = Nothing
                        Else
                            ToolStripTextBox2.Text = DataGridView1.Item(2, e.RowIndex).Value
                            DataGridView1.Columns(2).ContextMenuStrip = ContextMenuStrip2
                        End If
                    End If
                    If e.ColumnIndex = 3 Then
                        ' Column 3 follows the same rule as column 2, using ContextMenuStrip3 and
                        ' ToolStripTextBox3.
                        If DataGridView1.Item(7, e.RowIndex).Value = "Ответвительная линия" Then
                            DataGridView1.Columns(3).ContextMenuStrip = Nothing
                        Else
                            ToolStripTextBox3.Text = DataGridView1.Item(3, e.RowIndex).Value
                            DataGridView1.Columns(3).ContextMenuStrip = ContextMenuStrip3
                        End If
                    End If
                    If e.ColumnIndex = 13 Then
                        ' A row whose column 2 reads "Отв. №" has no menu on column 13; the same
                        ' test governs columns 8 and 10 below.
                        If DataGridView1.Item(2, e.RowIndex).Value = "Отв. №" Then
                            DataGridView1.Columns(13).ContextMenuStrip = Nothing
                        Else
                            DataGridView1.Columns(13).ContextMenuStrip = ContextMenuStrip13
                        End If
                    End If
                    If e.ColumnIndex = 8 Then
                        If DataGridView1.Item(2, e.RowIndex).Value = "Отв. №" Then
                            DataGridView1.Columns(8).ContextMenuStrip = Nothing
                        Else
                            DataGridView1.Columns(8).ContextMenuStrip = ContextMenuStrip8
                        End If
                    End If
                    If e.ColumnIndex = 9 Then
                        ' For an "Ответвительная линия" row the column 9 menu stays only when
                        ' column 2 is "Отв. №": such a row with "5" in column 2 loses it, while a
                        ' row of any other kind in column 7 always keeps it.
                        If DataGridView1.Item(7, e.RowIndex).Value = "Ответвительная линия" Then
                            If DataGridView1.Item(2, e.RowIndex).Value = "Отв. №" Then
                                DataGridView1.Columns(9).ContextMenuStrip = ContextMenuStrip9
                            Else
                                DataGridView1.Columns(9).ContextMenuStrip = Nothing
                            End If
                        Else
                            DataGridView1.Columns(9).ContextMenuStrip = ContextMenuStrip9
                        End If
                    End If
                    If e.ColumnIndex = 10 Then
                        If DataGridView1.Item(2, e.RowIndex).Value = "Отв. №" Then
                            DataGridView1.Columns(10).ContextMenuStrip = Nothing
                        Else
                            DataGridView1.Columns(10).ContextMenuStrip = ContextMenuStrip10
                        End If
                    End If
                    If e.ColumnIndex = 16 Then
                        stroka = e.RowIndex
                        Try
                            ' The text box is prefilled only when the cell has an explicit bold
                            ' font; a cell with a plain font or no style font leaves it empty.
                            If DataGridView1.Item(16, e.RowIndex).Style.Font IsNot Nothing AndAlso DataGridView1.Item(16, e.RowIndex).Style.Font.Bold Then ToolStripTextBox11.Text = DataGridView1.Item(16, e.RowIndex).Value Else ToolStripTextBox11.Text = ""
                        Catch ex As Exception
                        End Try
                    End If
                End If
                ' The pressed cell is selected again after the earlier ClearSelection, and its
                ' position is recorded for every column above 1.
                DataGridView1.Item(e.ColumnIndex, e.RowIndex).Selected = True
                stroka = e.RowIndex
                stroka1 = e.ColumnIndex
                ' Only columns 30–37 raise the warning, which shows when ComboBox1 reads "!Все"
                ' and its list does not hold exactly two items; with two items no message appears.
                If e.ColumnIndex >= 30 And e.ColumnIndex <= 37 Then
                    If ComboBox1.Text = "!Все" And Not ComboBox1.Items.Count = 2 Then
                        MsgBox("Выберите линию (только одну)!!!", vbCritical + vbSystemModal, "Ошибка")
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CellMouseLeave(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave
        Try
            ' Header cells (index -1) are skipped; every other cell of the row that was left goes
            ' back to white unless it has one of the five marking colors.
            If Not e.ColumnIndex = -1 And Not e.RowIndex = -1 Then
                For i = 0 To DataGridView1.ColumnCount - 1
                    If Not DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.Gray And Not DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.Red And Not DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.Yellow And Not DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.Green And Not DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.DarkRed Then DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.White
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CellMouseMove(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseMove
        Try
            ' Uses the same five-color exclusion as CellMouseLeave, so marked cells survive
            ' hovering while the hover tint, which is not in that list, is later reset to white.
            If Not e.ColumnIndex = -1 And Not e.RowIndex = -1 Then
                For i = 0 To DataGridView1.ColumnCount - 1
                    If Not DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.Gray And Not DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.Red And Not DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.Yellow And Not DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.Green And Not DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.DarkRed Then
                        ' STILLEPRPO values 0, 1 and 2 pick light green, light gray and MistyRose;
                        ' any other value leaves the row's colors unchanged.
                        If Первоначальная.STILLEPRPO = 0 Then DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.FromArgb(192, 255, 192)
                        If Первоначальная.STILLEPRPO = 1 Then DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.FromArgb(224, 224, 224)
                        If Первоначальная.STILLEPRPO = 2 Then DataGridView1.Item(i, e.RowIndex).Style.BackColor = Color.MistyRose
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            If Not e.RowIndex < 0 Then
                ' Only rows whose column 1 is True react; a header click (row -1) is filtered out
                ' first.
                If DataGridView1.Item(1, e.RowIndex).Value = True Then
                    If e.ColumnIndex >= 30 And e.ColumnIndex <= 39 Then
                        Dim colin As Integer = e.ColumnIndex
                        Dim rowin As Integer = e.RowIndex
                        ' A True cell becomes False, and any other value, including an empty one,
                        ' becomes True.
                        If DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value = True Then DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value = False Else DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value = True
                        ' Clearing and then restoring the current cell ends the grid's edit on it,
                        ' so the toggled value is kept and the clicked cell stays current.
                        DataGridView1.CurrentCell = Nothing
                        DataGridView1.CurrentCell = DataGridView1.Item(colin, rowin)
                        ' A cell ticked here opens the picker of that kind's specifications.
                        If DataGridView1.Item(colin, rowin).Value = True Then OBORUD(rowin, colin)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


End Class
