' Keeps DataGridView1 consistent while the user edits it. A changed cell re-runs IZM on its row,
' which compares selected cells with their tooltips and recolours column 3. Edits to column 4 are
' stripped of forbidden characters, and edits to column 3 are copied down to the pipe rows that
' follow. Mouse-down picks a context menu for the clicked cell from its column, the row's column 6
' type and the column 1 flag, and records the cell in stroka/stroka1. The Delete key and a
' digit-only text filter on columns 9, 10, 11 and 16 complete the editing rules.
Imports System.Text.RegularExpressions

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works out a = 1 when any checked cell's tooltip differs from "На трассе: " plus the cell's
    ''' current value, otherwise a stays 0. Only rows whose column 1 is True and which are visible
    ''' are examined. Checks run in a fixed order and stop at the first mismatch, either by GoTo x1
    ''' or because later checks sit in Else branches. Any exception, such as a Nothing value in
    ''' late-bound string concatenation, is absorbed and leaves the row as it was.
    ''' </summary>
    Private Sub IZM(ByVal i As Integer)
        Try
            Dim a As Integer = 0
            If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then 'изменение в ПТЕ
                a = 0
                ' The three pipe types skip the column 2 and column 3 comparisons entirely.
                If DataGridView1.Item(6, i).Value <> "Трубный блок" And DataGridView1.Item(6, i).Value <> "Труба под дорогой" And DataGridView1.Item(6, i).Value <> "Труба с футляром" Then
                    ' Example: a cell holding "A1" with tooltip "На трассе: A1" passes, while any
                    ' other tooltip text counts as a mismatch.
                    If DataGridView1.Item(2, i).ToolTipText <> "На трассе: " + DataGridView1.Item(2, i).Value Then  '1. Проверка ячейки тип бд
                        a = 1
                        GoTo x1
                    End If
                    ' CStr turns the column 3 value into text so + concatenates instead of
                    ' attempting numeric addition with a number.
                    If DataGridView1.Item(3, i).ToolTipText <> "На трассе: " + CStr(DataGridView1.Item(3, i).Value) Then  '2. Проверка ячейки номер бд
                        a = 1
                        GoTo x1
                    End If
                End If
                If DataGridView1.Item(4, i).ToolTipText <> "На трассе: " + DataGridView1.Item(4, i).Value Then  '3. Проверка ячейки трасса
                    a = 1
                Else
                    ' A mismatch in column 18 or column 24 also marks column 5's tooltip "Не
                    ' соответствует!!!". Column 5 becomes "Соответствует!!!" only after both pass,
                    ' and for Муфта also column 25.
                    If DataGridView1.Item(18, i).ToolTipText <> "На трассе: " + DataGridView1.Item(18, i).Value Then  '1а. Проверка ячейки трасса начало
                        DataGridView1.Item(5, i).ToolTipText = "Не соответствует!!!"
                        a = 1
                    Else
                        If DataGridView1.Item(24, i).ToolTipText <> "На трассе: " + DataGridView1.Item(24, i).Value Then  '11. Проверка ячейки дата протокола
                            DataGridView1.Item(5, i).ToolTipText = "Не соответствует!!!"
                            a = 1
                        Else
                            ' Column 25 is compared only for Муфта. A mismatch jumps to x1 before
                            ' column 5 is marked as matching, so column 5 keeps its earlier
                            ' tooltip.
                            If DataGridView1.Item(6, i).Value = "Муфта" Then
                                If DataGridView1.Item(25, i).ToolTipText <> "На трассе: " + DataGridView1.Item(25, i).Value Then  '12. Проверка ячейки дата измерения
                                    a = 1
                                    GoTo x1
                                End If
                            End If
                            DataGridView1.Item(5, i).ToolTipText = "Соответствует!!!"
                            ' Column 17's result is reported in column 7's tooltip rather than its
                            ' own.
                            If DataGridView1.Item(17, i).ToolTipText <> "На трассе: " + DataGridView1.Item(17, i).Value Then  '4. Проверка ячейки номер муфты
                                DataGridView1.Item(7, i).ToolTipText = "Не соответствует!!!"
                                a = 1
                            Else
                                DataGridView1.Item(7, i).ToolTipText = "Соответствует!!!"
                                If DataGridView1.Item(9, i).ToolTipText <> "На трассе: " + DataGridView1.Item(9, i).Value Then  '5. Проверка ячейки сроки от АБ
                                    a = 1
                                Else
                                    ' Columns 10 and 11 are compared only for these three types.
                                    If DataGridView1.Item(6, i).Value = "Кабельная линия" Or DataGridView1.Item(6, i).Value = "Муфта" Or DataGridView1.Item(6, i).Value = "Закрытый переход" Then
                                        If DataGridView1.Item(10, i).ToolTipText <> "На трассе: " + DataGridView1.Item(10, i).Value Then  '6. Проверка ячейки сроки km1
                                            a = 1
                                            GoTo x1
                                        End If
                                        If DataGridView1.Item(11, i).ToolTipText <> "На трассе: " + DataGridView1.Item(11, i).Value Then  '7. Проверка ячейки сроки km2
                                            a = 1
                                            GoTo x1
                                        End If
                                    End If
                                    If DataGridView1.Item(14, i).ToolTipText <> "На трассе: " + DataGridView1.Item(14, i).Value Then  '8. Проверка ячейки состояние
                                        a = 1
                                    Else
                                        If DataGridView1.Item(23, i).ToolTipText <> "На трассе: " + DataGridView1.Item(23, i).Value Then  '10. Проверка ячейки Колодец
                                            a = 1
                                        Else
                                            If DataGridView1.Item(6, i).Value = "Муфта" Then
                                                ' Column 15 is judged by its boolean value against
                                                ' the tooltip wording: True paired with "Без
                                                ' колодца", or False paired with "C колодцем",
                                                ' counts as a mismatch.
                                                If DataGridView1.Item(15, i).Value = True And DataGridView1.Item(15, i).ToolTipText = "На трассе: " + "Без колодца" Then '9. Дополнительная проверка колодца для муфты
                                                    a = 1
                                                Else
                                                    If DataGridView1.Item(15, i).Value = False And DataGridView1.Item(15, i).ToolTipText = "На трассе: " + "C колодцем" Then
                                                        a = 1
                                                    Else
                                                    End If
                                                End If
                                            Else
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
x1:
                ' Column 3 background records the outcome: yellow with black text on any mismatch,
                ' otherwise a colour chosen by the column 6 type. A green background is never
                ' replaced in any branch.
                If a = 1 Then
                    If DataGridView1.Item(3, i).Style.BackColor <> Color.Yellow And DataGridView1.Item(3, i).Style.BackColor <> Color.Green Then DataGridView1.Item(3, i).Style.BackColor = Color.Yellow : DataGridView1.Item(3, i).Style.ForeColor = Color.Black
                Else
                    ' Matching rows get light pink for Кабельная линия (its text colour is left
                    ' unchanged), red or blue with white text for Муфта or Закрытый переход, and
                    ' light cyan with white text for the pipe types.
                    If DataGridView1.Item(6, i).Value = "Кабельная линия" Then If DataGridView1.Item(3, i).Style.BackColor <> Color.FromArgb(255, 192, 192) And DataGridView1.Item(3, i).Style.BackColor <> Color.Green Then DataGridView1.Item(3, i).Style.BackColor = Color.FromArgb(255, 192, 192)
                    If DataGridView1.Item(6, i).Value = "Муфта" Then If DataGridView1.Item(3, i).Style.BackColor <> Color.Red And DataGridView1.Item(3, i).Style.BackColor <> Color.Green Then DataGridView1.Item(3, i).Style.BackColor = Color.Red : DataGridView1.Item(3, i).Style.ForeColor = Color.White
                    If DataGridView1.Item(6, i).Value = "Закрытый переход" Then If DataGridView1.Item(3, i).Style.BackColor <> Color.Blue And DataGridView1.Item(3, i).Style.BackColor <> Color.Green Then DataGridView1.Item(3, i).Style.BackColor = Color.Blue : DataGridView1.Item(3, i).Style.ForeColor = Color.White
                    If DataGridView1.Item(6, i).Value = "Трубный блок" Or DataGridView1.Item(6, i).Value = "Труба под дорогой" Or DataGridView1.Item(6, i).Value = "Труба с футляром" Then If DataGridView1.Item(3, i).Style.BackColor <> Color.FromArgb(192, 255, 255) And DataGridView1.Item(3, i).Style.BackColor <> Color.Green Then DataGridView1.Item(3, i).Style.BackColor = Color.FromArgb(192, 255, 255) : DataGridView1.Item(3, i).Style.ForeColor = Color.White
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Three separate Try blocks run in order, so an exception in one step does not stop the later
    ''' ones.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        ' The row is re-evaluated only while koff is 0.
        If koff = 0 Then '1а
            Try
                IZM(e.RowIndex)
            Catch ex As Exception
            End Try
        End If

        Try 'Проверка символов
            If e.ColumnIndex = 4 Then
                ' Tests column 4 for any of the fourteen characters given by the Chr codes and, if
                ' one is found, shows a single system-modal error listing them all.
                If DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(34)) = True Or DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(44)) = True Or DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(60)) = True Or DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(62)) = True Or DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(47)) = True Or DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(92)) = True Or DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(58)) = True Or DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(59)) = True Or DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(63)) = True Or DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(124)) = True Or DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(42)) = True Or DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(61)) = True Or DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(96)) = True Or DataGridView1.Item(4, e.RowIndex).Value.Contains(Chr(35)) = True Then MsgBox("Не допускается употребление следующих символов: " + Chr(34) + " " + Chr(44) + " " + Chr(60) + " " + Chr(62) + " " + Chr(47) + " " + Chr(92) + " " + Chr(58) + " " + Chr(59) + " " + Chr(63) + " " + Chr(124) + " " + Chr(42) + " " + Chr(61) + " " + Chr(96) + " " + Chr(35), MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                ' Removes the same fourteen characters whether or not the message appeared. The
                ' assignment itself changes the cell value again.
                DataGridView1.Item(4, e.RowIndex).Value = DataGridView1.Item(4, e.RowIndex).Value.Replace(Chr(44), "").Replace(Chr(60), "").Replace(Chr(62), "").Replace(Chr(47), "").Replace(Chr(92), "").Replace(Chr(34), "").Replace(Chr(58), "").Replace(Chr(59), "").Replace(Chr(63), "").Replace(Chr(42), "").Replace(Chr(124), "").Replace(Chr(61), "").Replace(Chr(96), "").Replace(Chr(35), "")
            End If
        Catch ex As Exception
        End Try


        Try
            ' Editing column 3 copies the new value into each following row while its column 6 is
            ' a pipe type. Example: editing row 5 when rows 6 and 7 are pipes and row 8 is Муфта
            ' updates rows 6 and 7 only.
            If e.ColumnIndex = 3 Then
                Dim b As Integer
                For b = e.RowIndex + 1 To DataGridView1.RowCount - 1
                    If DataGridView1.Item(6, b).Value = "Трубный блок" Or DataGridView1.Item(6, b).Value = "Труба под дорогой" Or DataGridView1.Item(6, b).Value = "Труба с футляром" Then
                        ' Each assignment raises CellValueChanged for that row, so IZM also runs
                        ' there when koff is 0.
                        DataGridView1.Item(3, b).Value = DataGridView1.Item(3, e.RowIndex).Value
                    Else
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub DataGridView1_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        Try
            ' A click on column 1 records the cell and adds it to the selection without clearing
            ' other selected cells. A header click (negative row index) throws and is absorbed.
            If e.ColumnIndex = (1) Then
                stroka = e.RowIndex
                stroka1 = e.ColumnIndex
                DataGridView1.Item(e.ColumnIndex, e.RowIndex).Selected = True
            End If

            ' For these columns on data rows, the selection is cleared so only the clicked cell
            ' stays selected. Columns 2 and 4 are also mirrored into the toolstrip text boxes.
            If (e.ColumnIndex = 2 Or e.ColumnIndex = 3 Or e.ColumnIndex = 4 Or e.ColumnIndex = (10) Or e.ColumnIndex = (11) Or e.ColumnIndex = (14) Or e.ColumnIndex = 19) And e.RowIndex >= 0 Then
                DataGridView1.ClearSelection()
                If (e.ColumnIndex = 2) Then ToolStripTextBox2.Text = DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value
                If (e.ColumnIndex = 4) Then ToolStripTextBox4.Text = DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value
                ' Columns 10 and 11 get ContextMenuStrip1 for pipe rows and ContextMenuStrip6 for
                ' every other type.
                If e.ColumnIndex = (10) Or e.ColumnIndex = (11) Then
                    If DataGridView1.Item(6, e.RowIndex).Value = "Трубный блок" Or DataGridView1.Item(6, e.RowIndex).Value = "Труба под дорогой" Or DataGridView1.Item(6, e.RowIndex).Value = "Труба с футляром" Then
                        DataGridView1.Item(e.ColumnIndex, e.RowIndex).ContextMenuStrip = ContextMenuStrip1
                    Else
                        DataGridView1.Item(e.ColumnIndex, e.RowIndex).ContextMenuStrip = ContextMenuStrip6
                    End If
                End If
                If e.ColumnIndex = (14) Then
                    ' For column 14, rows without the column 1 flag always get ContextMenuStrip1.
                    ' Flagged rows whose type is none of the four listed keep whatever menu the
                    ' cell already had.
                    If DataGridView1.Rows(e.RowIndex).Cells(1).Value = True Then 'Проверка на ПТЕ
                        If DataGridView1.Item(6, e.RowIndex).Value = "Закрытый переход" Then
                            DataGridView1.Item(e.ColumnIndex, e.RowIndex).ContextMenuStrip = ContextMenuStrip8
                        End If
                        If DataGridView1.Item(6, e.RowIndex).Value = "Трубный блок" Or DataGridView1.Item(6, e.RowIndex).Value = "Труба под дорогой" Or DataGridView1.Item(6, e.RowIndex).Value = "Труба с футляром" Then
                            DataGridView1.Item(e.ColumnIndex, e.RowIndex).ContextMenuStrip = ContextMenuStrip9
                        End If
                        If DataGridView1.Item(6, e.RowIndex).Value = "Кабельная линия" Then
                            DataGridView1.Item(e.ColumnIndex, e.RowIndex).ContextMenuStrip = ContextMenuStrip1
                        End If
                        If DataGridView1.Item(6, e.RowIndex).Value = "Муфта" Then
                            DataGridView1.Item(e.ColumnIndex, e.RowIndex).ContextMenuStrip = ContextMenuStrip10
                        End If
                    Else
                        DataGridView1.Item(e.ColumnIndex, e.RowIndex).ContextMenuStrip = ContextMenuStrip1
                    End If
                End If
                If e.ColumnIndex = (19) Then
                    ' Column 19 has no Else, so unflagged rows keep their previous menu.
                    If DataGridView1.Rows(e.RowIndex).Cells(1).Value = True Then 'Проверка на ПТЕ
                        If DataGridView1.Item(6, e.RowIndex).Value = "Кабельная линия" Or DataGridView1.Item(6, e.RowIndex).Value = "Муфта" Then
                            DataGridView1.Item(e.ColumnIndex, e.RowIndex).ContextMenuStrip = ContextMenuStrip11
                        Else
                            DataGridView1.Item(e.ColumnIndex, e.RowIndex).ContextMenuStrip = ContextMenuStrip1
                        End If
                    End If
                End If
                ' stroka and stroka1 keep the row and column of the last clicked cell in these
                ' columns.
                stroka = e.RowIndex
                stroka1 = e.ColumnIndex
                DataGridView1.Item(e.ColumnIndex, e.RowIndex).Selected = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        'Действия при нажатии на кнопку Delete
        Try
            ' Delete empties only selected cells in columns 2, 3, 4, 9, 10 and 11; other selected
            ' cells are left alone.
            If e.KeyCode = Keys.Delete Then
                Dim a As Integer
                For a = 0 To DataGridView1.SelectedCells.Count - 1
                    If DataGridView1.SelectedCells(a).ColumnIndex = (2) Or DataGridView1.SelectedCells(a).ColumnIndex = (3) Or DataGridView1.SelectedCells(a).ColumnIndex = (4) Or DataGridView1.SelectedCells(a).ColumnIndex = (9) Or DataGridView1.SelectedCells(a).ColumnIndex = (10) Or DataGridView1.SelectedCells(a).ColumnIndex = (11) Then
                        ' Writing "" raises CellValueChanged for each cell. Clearing column 3
                        ' therefore also clears column 3 in the pipe rows directly below it.
                        DataGridView1.SelectedCells(a).Value = ""
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs when an edit starts and attaches the digit filter only for columns 9, 10, 11 and 16.
    ''' </summary>
    Public Sub editStart(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        'Действия при редактровании ячейки,в кот. хотят ввести только цифры
        Try
            'Проверка чтобы таблица не была пуста
            If DataGridView1.RowCount > 0 Then
                If DataGridView1.CurrentCell.ColumnIndex = (9) Or DataGridView1.CurrentCell.ColumnIndex = (10) Or DataGridView1.CurrentCell.ColumnIndex = (11) Or DataGridView1.CurrentCell.ColumnIndex = (16) Then
                    ' Removing before adding keeps repeated edits from stacking duplicate
                    ' TextChanged subscriptions on the editing control.
                    RemoveHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing
                    AddHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Filters the editing text box as the user types, keeping only digits, comma and minus.
    ''' </summary>
    Public Sub CellEditing(ByVal sender As Object, ByVal e As EventArgs)
        'Действия при редактровании ячейки,в кот. хотят ввести только цифры
        Try
            ' The column is checked again because the subscription stays on the editing control
            ' after editing moves to other columns.
            If DataGridView1.CurrentCell.ColumnIndex = (9) Or DataGridView1.CurrentCell.ColumnIndex = (10) Or DataGridView1.CurrentCell.ColumnIndex = (11) Or DataGridView1.CurrentCell.ColumnIndex = (16) Then
                Dim EdTextBox As DataGridViewTextBoxEditingControl
                EdTextBox = CType(sender, DataGridViewTextBoxEditingControl)
                Dim sPattern As String
                ' The pattern matches any single character other than 0-9, comma or minus. For
                ' example, "1.5" becomes "15".
                sPattern = "[^0-9,-]"
                If System.Text.RegularExpressions.Regex.IsMatch(EdTextBox.Text, sPattern) Then
                    Dim pos As Integer
                    pos = EdTextBox.SelectionStart
                    ' Counts the rejected characters that sit before the caret, so the caret can
                    ' be restored after the text is rewritten.
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(EdTextBox.Text.Substring(0, pos), sPattern).Count
                    EdTextBox.Text = System.Text.RegularExpressions.Regex.Replace(EdTextBox.Text, sPattern, "")
                    ' Moves the caret left by the number of characters removed before it.
                    ' Example: "12a" with the caret at 3 becomes "12" with the caret at 2.
                    EdTextBox.SelectionStart = pos - removed

                    Dim y As Integer
                    Dim x As Integer
                    ' x and y are half the form's width and height; CInt rounds halves to even, so
                    ' a width of 501 gives 250.
                    y = CInt(Me.Height / 2)
                    x = CInt(Me.Width / 2)

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    ' The warning appears for 3000 milliseconds, about three seconds, at that
                    ' point relative to the form.
                    Tt.Show("Введите целое число (с запятой)!!!", Me, x, y, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
