' Keeps the numeric columns of DataGridView5 (6, 7 and DISTANCE) limited to digits and commas
' while the user types, and lets Delete or Backspace blank every selected DISTANCE cell.
' editStart11 attaches CellEditing11 to the editing control's TextChanged each time such a cell
' enters edit mode. Any exception in these handlers is swallowed.
Imports System.Data.SqlServerCe
Imports System.Windows

Partial Public Class Редактор_опоры
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView5_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView5.KeyDown
        Try
            ' Only selected cells in the DISTANCE column are blanked; other selected cells keep
            ' their values.
            If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                For I As Integer = 0 To DataGridView5.SelectedCells.Count - 1
                    If DataGridView5.SelectedCells(I).ColumnIndex = DISTANCE Then
                        DataGridView5.SelectedCells(I).Value = ""
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub editStart11(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView5.EditingControlShowing
        Try
            If (DataGridView5.CurrentCell.ColumnIndex = 6 Or DataGridView5.CurrentCell.ColumnIndex = 7 Or DataGridView5.CurrentCell.ColumnIndex = DISTANCE) Then
                ' Removing before adding keeps a single subscription when the same editing control
                ' is shown again, so one keystroke cannot fire the check twice.
                RemoveHandler DataGridView5.EditingControl.TextChanged, AddressOf CellEditing11
                AddHandler DataGridView5.EditingControl.TextChanged, AddressOf CellEditing11
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub CellEditing11(sender As Object, e As EventArgs)
        Try
            ' The handler can stay attached after editing moves to another column, so the column
            ' is checked again here.
            If (DataGridView5.CurrentCell.ColumnIndex = 6 Or DataGridView5.CurrentCell.ColumnIndex = 7 Or DataGridView5.CurrentCell.ColumnIndex = DISTANCE) Then
                Dim tb As DataGridViewTextBoxEditingControl = sender
                Dim check As String = "[^0-9,]"
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, check) = True Then
                    Dim intCurLoc As Integer = tb.SelectionStart 'текущее положение в строке
                    ' For "1a2,b" with the caret at 3, one bad character lies before the caret, so
                    ' the text becomes "12," and the caret moves to 2, still after "2".
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(tb.Text.Substring(0, intCurLoc), check).Count
                    ' Setting Text raises TextChanged again, but the cleaned text no longer
                    ' matches, so the handler does not loop.
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, check, "") ' удаляем все не числа
                    tb.SelectionStart = intCurLoc - removed 'курсор
                    Dim p_h As Integer = Me.Height / 2 'определяем координаты
                    Dim p_w As Integer = Me.Width / 2 'выпадающего сообщения
                    Tt.ForeColor = Color.White 'цвет самого текста сообщения
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!" 'заголовок сообщения (будет выделен жирным)
                    Tt.BackColor = System.Drawing.Color.DarkRed 'цвет фона
                    Tt.Show("Введите число!!!", Me, p_w, p_h, 3000) 'показываем сообщение на 3сек
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
