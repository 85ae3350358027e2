' Filters typing in column 1 of DataGridView20, offers fixed choices for certain rows of that
' column through a context menu, and edits the item list of ComboBox50. editStart3 and editStart4
' take the grid's editing-control-showing arguments and attach CellEditing3 or CellEditing4 to the
' editing text box's TextChanged, and those handlers strip disallowed characters as the user
' types. A mouse press on a cell records its row in stroka20, which ContextMenuStrip4_Click later
' uses as the target row. The buttons add, remove and overwrite ComboBox50 items; the overwrite
' uses ind1, which ComboBox50_SelectedIndexChanged keeps current. Every handler swallows
' exceptions in an empty Catch.
Partial Public Class Кабель_каталог
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton150_Click(sender As Object, e As EventArgs)
        Try
            SplitContainer20.Panel2Collapsed = True
            SplitContainer10.Panel1Collapsed = False
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Acts only on rows 6, 30 and 39 of column 1; removing before adding keeps the handler
    ''' attached at most once when editing starts again on the same editing control.
    ''' </summary>
    Sub editStart3(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
        Try
            If DataGridView20.RowCount > 0 Then
                If DataGridView20.CurrentCell.ColumnIndex = 1 Then
                    If DataGridView20.CurrentCell.RowIndex = 6 Or
                        DataGridView20.CurrentCell.RowIndex = 30 Or
                       DataGridView20.CurrentCell.RowIndex = 39 Then
                        ' добавление обработчика события на этапе ввода
                        RemoveHandler DataGridView20.EditingControl.TextChanged, AddressOf CellEditing3
                        AddHandler DataGridView20.EditingControl.TextChanged, AddressOf CellEditing3
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    Public Sub CellEditing3(sender As Object, e As EventArgs)
        Try
            ' The row is checked again because the handler stays attached to the editing control,
            ' which the grid may reuse for cells in other rows.
            If DataGridView20.CurrentCell.RowIndex = 6 Or
                       DataGridView20.CurrentCell.RowIndex = 30 Or
                       DataGridView20.CurrentCell.RowIndex = 39 Then
                ' проверка числового значения
                Dim textBoxSender As DataGridViewTextBoxEditingControl =
                                 DirectCast(sender, DataGridViewTextBoxEditingControl)
                ' Matches any character that is not an ASCII digit, so minus signs, spaces and
                ' decimal separators are all removed.
                Dim lPattern As String = "[^0-9]"
                If System.Text.RegularExpressions.Regex.IsMatch(textBoxSender.Text, lPattern) Then
                    'если содержит буквы или символы
                    Dim SS = textBoxSender.SelectionStart
                    ' Counts the removed characters that lie before the caret, e.g. text "12a3"
                    ' with the caret at 3 gives removed = 1, so after cleaning to "123" the caret
                    ' goes to 2, still just before "3".
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(textBoxSender.Text.Substring(0, SS), lPattern).Count

                    ' Assigning Text raises TextChanged again; on that second pass the text has no
                    ' match, so the handler does nothing and the re-entry stops there.
                    textBoxSender.Text =
                    System.Text.RegularExpressions.Regex.Replace(textBoxSender.Text, lPattern, "")
                    ' Puts the caret back by the number of characters removed before it.
                    textBoxSender.SelectionStart = SS - removed

                    ' Half the form's height and width place the tooltip near the middle of the
                    ' form, in coordinates relative to Me; it stays for 3000 ms.
                    Dim ss1 As Integer = CInt(Me.Height / 2) 'высота формы
                    Dim ss2 As Integer = CInt(Me.Width / 2) 'ширина формы

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, ss2, ss1, 3000)
                Else
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Rows 6, 30, 35 and 39 are skipped, and so are rows 0, 1, 2, 4, 7, 13, 14 and 40; rows 4, 7
    ''' and 13 get their values from the context menu in DataGridView20_CellMouseDown. Every other
    ''' row of column 1 gets CellEditing4.
    ''' </summary>
    Public Sub editStart4(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
        Try
            If DataGridView20.RowCount > 0 Then
                If DataGridView20.CurrentCell.ColumnIndex = 1 Then
                    If DataGridView20.CurrentCell.RowIndex = 6 Or DataGridView20.CurrentCell.RowIndex = 35 _
                        Or DataGridView20.CurrentCell.RowIndex = 30 Or
                        DataGridView20.CurrentCell.RowIndex = 39 Then
                    ElseIf DataGridView20.CurrentCell.RowIndex = 0 Or
                        DataGridView20.CurrentCell.RowIndex = 1 Or
                         DataGridView20.CurrentCell.RowIndex = 2 Or
                          DataGridView20.CurrentCell.RowIndex = 4 Or
                          DataGridView20.CurrentCell.RowIndex = 7 Or
                          DataGridView20.CurrentCell.RowIndex = 13 Or
                          DataGridView20.CurrentCell.RowIndex = 14 Or
                          DataGridView20.CurrentCell.RowIndex = 40 Then
                    Else
                        ' добавление обработчика события на этапе ввода
                        RemoveHandler DataGridView20.EditingControl.TextChanged, AddressOf CellEditing4
                        AddHandler DataGridView20.EditingControl.TextChanged, AddressOf CellEditing4
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Repeats editStart4's row sets, so the filter acts only on the rows that editStart4 attaches
    ''' it for.
    ''' </summary>
    Public Sub CellEditing4(sender As Object, e As EventArgs)
        Try
            If DataGridView20.CurrentCell.RowIndex = 6 Or DataGridView20.CurrentCell.RowIndex = 35 _
                        Or DataGridView20.CurrentCell.RowIndex = 30 Or
                        DataGridView20.CurrentCell.RowIndex = 39 Then
            ElseIf DataGridView20.CurrentCell.RowIndex = 0 Or
                   DataGridView20.CurrentCell.RowIndex = 1 Or
                   DataGridView20.CurrentCell.RowIndex = 2 Or
                   DataGridView20.CurrentCell.RowIndex = 4 Or
                   DataGridView20.CurrentCell.RowIndex = 7 Or
                   DataGridView20.CurrentCell.RowIndex = 13 Or
                   DataGridView20.CurrentCell.RowIndex = 14 Or
                   DataGridView20.CurrentCell.RowIndex = 40 Then
            Else
                ' проверка числового значения
                Dim textBoxSender As DataGridViewTextBoxEditingControl =
                                 DirectCast(sender, DataGridViewTextBoxEditingControl)
                ' The comma is kept so decimal values survive, e.g. "2,5 мм" becomes "2,5"; any
                ' number of commas passes through.
                Dim lPattern As String = "[^0-9,]"
                If System.Text.RegularExpressions.Regex.IsMatch(textBoxSender.Text, lPattern) Then
                    'если содержит буквы или символы
                    Dim SS = textBoxSender.SelectionStart
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(textBoxSender.Text.Substring(0, SS), lPattern).Count

                    textBoxSender.Text =
                    System.Text.RegularExpressions.Regex.Replace(textBoxSender.Text, lPattern, "")
                    textBoxSender.SelectionStart = SS - removed

                    Dim ss1 As Integer = CInt(Me.Height / 2) 'высота формы
                    Dim ss2 As Integer = CInt(Me.Width / 2) 'ширина формы

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число!!!", Me, ss2, ss1, 3000)
                Else
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Each press rebuilds the menu: the cell is remembered in stroka20 and stolbec20 and becomes
    ''' the only selected cell. t records whether one of the three menu cells was hit. A header
    ''' press gives index -1, the indexer throws, and the Catch leaves the menu as it was.
    ''' </summary>
    Private Sub DataGridView20_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs)
        Try
            stroka20 = e.RowIndex
            stolbec20 = e.ColumnIndex
            DataGridView20.ClearSelection()
            DataGridView20(e.ColumnIndex, e.RowIndex).Selected = True
            Dim t As Integer = 0

            ContextMenuStrip4.Items.Clear()

            If e.ColumnIndex = 1 And e.RowIndex = 4 Then
                ContextMenuStrip4.Items.Add("Медь")
                ContextMenuStrip4.Items.Add("Алюминий")
                DataGridView20.ContextMenuStrip = ContextMenuStrip4
                t = 1
            End If
            If e.ColumnIndex = 1 And e.RowIndex = 13 Then
                ContextMenuStrip4.Items.Add("Медь")
                ContextMenuStrip4.Items.Add("Алюминий")
                DataGridView20.ContextMenuStrip = ContextMenuStrip4
                t = 1
            End If
            If e.ColumnIndex = 1 And e.RowIndex = 7 Then
                ContextMenuStrip4.Items.Add("Уплотненая")
                ContextMenuStrip4.Items.Add("Сегментированная")
                DataGridView20.ContextMenuStrip = ContextMenuStrip4
                t = 1
            End If
            ' When no menu cell was hit, the menu is detached so other cells show no context menu.
            If t = 0 Then
                ContextMenuStrip4.Items.Clear()
                DataGridView20.ContextMenuStrip = Nothing
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ContextMenuStrip4_Click(sender As Object, e As ToolStripItemClickedEventArgs)
        Try

            ' Writes into column 1 of the row from the last mouse press, whatever column the menu
            ' was opened over.
            DataGridView20(1, stroka20).Value = e.ClickedItem.Text

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button20_Click(sender As Object, e As EventArgs)
        Try

            ' When the typed text is already an item, an empty item is added and the text is
            ' cleared; otherwise the typed text becomes a new item.
            If ComboBox50.Items.Contains(ComboBox50.Text) Then
                ComboBox50.Items.Add("")
                ComboBox50.Text = ""
            Else
                ComboBox50.Items.Add(ComboBox50.Text)
            End If

            Try
                ' Random.Next with equal bounds returns that bound, so the duration is always 2000
                ' and the height 100.
                Dim tf As New ToastForm(rng.Next(2000, 2000), "Вариант добавлен!!!")
                tf.Height = rng.Next(100, 100)
                tf.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button30_Click(sender As Object, e As EventArgs)
        Try
            ' With no selection SelectedIndex is -1, RemoveAt throws, and the Catch skips both the
            ' reselection and the toast.
            ComboBox50.Items.RemoveAt(ComboBox50.SelectedIndex)

            ' After removal the first remaining item is selected, which also updates ind1 through
            ' ComboBox50_SelectedIndexChanged; an empty list only clears the text.
            If ComboBox50.Items.Count = 0 Then
                ComboBox50.Text = ""
            Else
                ComboBox50.SelectedIndex = 0
            End If

            Try
                Dim tf As New ToastForm(rng.Next(2000, 2000), "Вариант удален!!!")
                tf.Height = rng.Next(100, 100)
                tf.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button40_Click(sender As Object, e As EventArgs)
        Try

            ' Overwrites the item last selected, kept in ind1, with the typed text; if ind1 is -1
            ' the assignment throws and no toast appears.
            ComboBox50.Items(ind1) = ComboBox50.Text

            Try
                Dim tf As New ToastForm(rng.Next(2000, 2000), "Вариант сохранен!!!")
                tf.Height = rng.Next(100, 100)
                tf.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ComboBox50_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            ' Keeps the index for Button40_Click, including -1 when the selection is cleared.
            ind1 = ComboBox50.SelectedIndex
        Catch ex As Exception

        End Try
    End Sub

End Class
