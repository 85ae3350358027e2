' Event handlers on Form2 keep the editable four-column grid DataGridView400 in step with a flat
' string stored in cell 8 of row stroka of DataGridView2. They filter numeric typing in
' DataGridView400 and DataGridView10K, and unpack the "^"/"*"-encoded column 5 of a
' DataGridView10K row into the detail grid DataGridView30. Every change to DataGridView400 also
' resets PRAZDELV, PRAZDELVgot and PSORTV2 and empties DataGridView330, so results that depend on
' the old contents are not reused. The pred flag stops the value-changed rebuild while the
' delete-click handler removes a row. ToolStripComboBox3 decides which SplitContainer15 panels
' show, and loading a detail always sets it to index 1.
Imports System.Text.RegularExpressions
Imports System.Data.SQLite
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row index in DataGridView10K last clicked in column 3; the detail loader sets it before
    ''' reading column 1 of that row to pick the layout.
    ''' </summary>
    Public Nomerspec As Integer
    'сечение разделки

    Friend WithEvents SplitContainer15 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Hidden whenever a DataGridView10K row is opened, so that DataGridView30 takes its place.
    ''' </summary>
    Friend WithEvents DataGridView100K As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView30 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Shows the image whose file name is in column 6 of the opened DataGridView10K row, joined
    ''' onto put1; it is emptied when the file cannot be loaded.
    ''' </summary>
    Friend WithEvents PictureBox72 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Rebuilds the stored string when a cell in columns 0 to 3 changes and pred is 0. Each row's
    ''' four values are joined by "*", and rows are joined by "*" too, with no trailing separator.
    ''' Rows (a,1,шт.,x) and (b,2,кг,y) give "a*1*шт.*x*b*2*кг*y", so a reader must take the fields
    ''' four at a time. Code elsewhere here that sets a value in these columns, such as the Delete
    ''' and paste keys or the default unit, also lands here.
    ''' </summary>
    Private Sub DataGridView400_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView400.CellValueChanged
        ' pred is 1 only while DataGridView400_CellContentClick removes a row; that handler writes
        ' the string itself and sets pred back to 0.
        If pred = 0 Then
            Try
                If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Or e.ColumnIndex = 2 Or e.ColumnIndex = 3 Then
                    Dim st As String = ""
                    For i = 0 To DataGridView400.Rows.Count - 1
                        ' Only the last row skips the trailing "*", which keeps the string free of
                        ' an empty final field.
                        If i = DataGridView400.Rows.Count - 1 Then
                            st = st + DataGridView400.Item(0, i).Value + "*" + DataGridView400.Item(1, i).Value + "*" + DataGridView400.Item(2, i).Value + "*" + DataGridView400.Item(3, i).Value
                        Else
                            st = st + DataGridView400.Item(0, i).Value + "*" + DataGridView400.Item(1, i).Value + "*" + DataGridView400.Item(2, i).Value + "*" + DataGridView400.Item(3, i).Value + "*"
                        End If
                    Next
                    ' If stroka is not a valid row of DataGridView2, this throws into the outer
                    ' Catch, and the resets below are skipped.
                    DataGridView2.Rows(stroka).Cells(8).Value = st
                    ' Clearing these values and DataGridView330 marks anything computed from the
                    ' previous DataGridView400 contents as out of date.
                    Try
                        'грунт
                        PRAZDELV = ""
                        PRAZDELVgot = ""
                        PSORTV2 = "0"
                        ' In a single-line If the colon-joined statements all belong to the
                        ' condition, so the grid is hidden only when it had rows to clear.
                        If DataGridView330.RowCount <> 0 Then DataGridView330.Rows.Clear() : DataGridView330.Visible = False
                    Catch ex As Exception

                    End Try

                End If
            Catch ex As Exception

            End Try
        End If


    End Sub

    ''' <summary>
    ''' Only column 3 cells in the selection are touched; selected cells in other columns ignore
    ''' Delete and Ctrl+V. Each assignment raises CellValueChanged, which rebuilds the stored
    ''' string.
    ''' </summary>
    Private Sub DataGridView400_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView400.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                For i = 0 To DataGridView400.SelectedCells.Count - 1
                    If DataGridView400.SelectedCells(i).ColumnIndex = 3 Then
                        ' Blanks the cell instead of removing the row; rows are removed only
                        ' through the column 5 click.
                        DataGridView400.SelectedCells(i).Value = ""

                        Try
                            'грунт
                            PRAZDELV = ""
                            PRAZDELVgot = ""
                            PSORTV2 = "0"
                            ' The reset runs once for each matching selected cell; repeating it
                            ' has no further effect.
                            If DataGridView330.RowCount <> 0 Then DataGridView330.Rows.Clear() : DataGridView330.Visible = False
                        Catch ex As Exception

                        End Try

                    End If
                Next
            End If
            ' The paste path also clears and hides DataGridView5 and DataGridView500, which the
            ' Delete path leaves alone.
            If e.KeyCode = Keys.V And e.Control = True Then 'КождействиеCtrl+V
                For i = 0 To DataGridView400.SelectedCells.Count - 1
                    If DataGridView400.SelectedCells(i).ColumnIndex = 3 Then
                        ' The whole clipboard text goes into every selected column 3 cell;
                        ' multi-line text is not split across rows.
                        DataGridView400.SelectedCells(i).Value = Clipboard.GetText
                        Try
                            'грунт
                            PRAZDELV = ""
                            PRAZDELVgot = ""
                            PSORTV2 = "0"
                            If DataGridView5.RowCount <> 0 Then DataGridView5.Rows.Clear() : DataGridView5.Visible = False
                            If DataGridView500.RowCount <> 0 Then DataGridView500.Rows.Clear() : DataGridView500.Visible = False
                            If DataGridView330.RowCount <> 0 Then DataGridView330.Rows.Clear() : DataGridView330.Visible = False
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Attaches the typing filter when an edit starts in column 1. The grid reuses one editing
    ''' control, so removing the handler before adding it keeps the handler from running twice per
    ''' keystroke.
    ''' </summary>
    Public Sub EditStart12(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView400.EditingControlShowing
        Try

            ' The handler stays on the reused control after it is attached, which is why
            ' CellEditing12 checks the column again on every change.
            If DataGridView400.CurrentCell.ColumnIndex = 1 Then
                RemoveHandler DataGridView400.EditingControl.TextChanged, AddressOf CellEditing12
                AddHandler DataGridView400.EditingControl.TextChanged, AddressOf CellEditing12
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs on every text change of the editing control; a non-text editing control fails the
    ''' DirectCast, and the Catch ignores it.
    ''' </summary>
    Public Sub CellEditing12(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If DataGridView400.CurrentCell.ColumnIndex = 1 Then
                Dim textBox As DataGridViewTextBoxEditingControl = DirectCast(
             sender, DataGridViewTextBoxEditingControl)
                ' Decimal amounts may hold digits and a comma. When column 2 of the same row is
                ' "шт." or "компл." only whole digits are kept.
                Dim strPattern = "[^0-9,]"
                If DataGridView400.Item(2, DataGridView400.CurrentCell.RowIndex).Value = "шт." Or DataGridView400.Item(2, DataGridView400.CurrentCell.RowIndex).Value = "компл." Then strPattern = "[^0-9]"

                ' Determine whether the string contains characters that match
                ' the regular expression. 
                If Regex.IsMatch(textBox.Text, strPattern) Then
                    ' Invalid characters are stripped after the text has changed. The caret moves
                    ' back by the number of characters removed before it.
                    Dim intSel As Integer = textBox.SelectionStart
                    ' Example: text "1a2b3" with the caret after "b" (position 4) has two invalid
                    ' characters before the caret, so the text becomes "123" and the caret goes to
                    ' 4 - 2 = 2, right after "12".
                    Dim removed As Integer = Regex.Matches(textBox.Text.Substring(0, intSel), strPattern).Count
                    ' Replace all characters that do not match the regular expression.
                    textBox.Text =
                    Regex.Replace(textBox.Text, strPattern, "")

                    ' Reset the insertion point to just after the inserted character.
                    textBox.SelectionStart = intSel - removed
                    ' The variable names are crossed, but the Show call passes Width/2 as x and
                    ' Height/2 as y, so the tooltip appears at the middle of the form.
                    Dim pointx As Integer = CInt(Me.Height / 2)
                    Dim pointy As Integer = CInt(Me.Width / 2)

                    ' Tt is shared, so its colours, icon and title are set again before each
                    ' showing; the message stays for 3000 ms.
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число!!!", Me, pointy, pointx, 3000)

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Bound to CellClick. A click in column 5 deletes that row and a click in column 2 opens the
    ''' unit drop-down. A header click has RowIndex -1, so RemoveAt or the cell lookup throws and
    ''' the Catch swallows it.
    ''' </summary>
    Private Sub DataGridView400_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView400.CellClick
        Try
            If e.ColumnIndex = 5 Then
                ' Stops CellValueChanged from rebuilding the string while the row is removed; the
                ' rebuild below does it once on the remaining rows.
                pred = 1
                DataGridView400.Rows.RemoveAt(e.RowIndex)
                Dim st As String = ""
                ' After the last row is deleted the loop does not run, and an empty string is
                ' written to cell 8.
                For i = 0 To DataGridView400.Rows.Count - 1
                    If i = DataGridView400.Rows.Count - 1 Then
                        st = st + DataGridView400.Item(0, i).Value + "*" + DataGridView400.Item(1, i).Value + "*" + DataGridView400.Item(2, i).Value + "*" + DataGridView400.Item(3, i).Value
                    Else
                        st = st + DataGridView400.Item(0, i).Value + "*" + DataGridView400.Item(1, i).Value + "*" + DataGridView400.Item(2, i).Value + "*" + DataGridView400.Item(3, i).Value + "*"
                    End If
                Next
                DataGridView2.Rows(stroka).Cells(8).Value = st
                Try
                    'грунт
                    PRAZDELV = ""
                    PRAZDELVgot = ""
                    PSORTV2 = "0"
                    If DataGridView330.RowCount <> 0 Then DataGridView330.Rows.Clear() : DataGridView330.Visible = False
                Catch ex As Exception

                End Try
                Try
                    ' Random.Next with equal bounds returns the lower bound, so the toast always
                    ' gets 2000 and a height of 100.
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        Try
            ' BeginEdit puts the combo box cell into edit mode, and F4 is sent to the focused
            ' editor so that one click opens the list.
            If e.ColumnIndex = 2 Then
                DataGridView400.CurrentCell = DataGridView400(e.ColumnIndex, e.RowIndex)
                If Not DataGridView400.CurrentCell.IsInEditMode Then
                    DataGridView400.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception
        End Try
        ' Runs on every path, since each block catches its own exceptions, so pred cannot stay at
        ' 1.
        pred = 0
    End Sub

    ''' <summary>
    ''' Adds a unit row to DataGridView400 only when DataGridView4 has rows. The unit list is added
    ''' once, to the combo box cell of row 0, and later rows are made from row 0 with AddCopy
    ''' instead of adding the items again.
    ''' </summary>
    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click 'кнопка добавления
        Try
            If DataGridView4.RowCount <> 0 Then
                If DataGridView400.RowCount = 0 Then
                    DataGridView400.Rows.Add()
                    Dim cell As DataGridViewComboBoxCell = CType(DataGridView400(2, 0), DataGridViewComboBoxCell)
                    cell.Items.Add("шт.")
                    cell.Items.Add("кг")
                    cell.Items.Add("м")
                    cell.Items.Add("м²")
                    cell.Items.Add("м³")
                    cell.Items.Add("компл.")
                Else
                    DataGridView400.Rows.AddCopy(0)
                End If
                ' Clearing the current cell first ends any edit in progress, before focus moves to
                ' column 0 of the new last row.
                DataGridView400.CurrentCell = Nothing
                DataGridView400.CurrentCell = DataGridView400(0, DataGridView400.RowCount - 1)
                DataGridView400(0, DataGridView400.RowCount - 1).Selected = True
                ' The default "шт." makes column 1 of the new row accept digits only. Setting the
                ' value also raises CellValueChanged for column 2, which rewrites the stored
                ' string with the new row.
                DataGridView400(2, DataGridView400.RowCount - 1).Value = "шт."
                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton53.Click
    End Sub
    ''' <summary>
    ''' Same reuse pattern as EditStart12, for column 4 of DataGridView10K; the row count check
    ''' skips an empty grid.
    ''' </summary>
    Public Sub EditStart120(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView10K.EditingControlShowing
        Try
            If DataGridView10K.RowCount > 0 Then
                If DataGridView10K.CurrentCell.ColumnIndex = 4 Then
                    RemoveHandler DataGridView10K.EditingControl.TextChanged, AddressOf CellEditing120
                    AddHandler DataGridView10K.EditingControl.TextChanged, AddressOf CellEditing120
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Keeps only digits and commas in column 4, whatever the row holds, and moves the caret back
    ''' by the number of characters removed before it.
    ''' </summary>
    Public Sub CellEditing120(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If DataGridView10K.CurrentCell.ColumnIndex = 4 Then
                Dim textBox As DataGridViewTextBoxEditingControl = DirectCast(
             sender, DataGridViewTextBoxEditingControl)
                Dim strPattern = "[^0-9,]"
                ' Determine whether the string contains a match 
                If Regex.IsMatch(textBox.Text, strPattern) Then
                    Dim intSel As Integer = textBox.SelectionStart
                    Dim removed As Integer = Regex.Matches(textBox.Text.Substring(0, intSel), strPattern).Count
                    textBox.Text = Regex.Replace(textBox.Text, strPattern, "")
                    textBox.SelectionStart = intSel - removed
                    Dim pointx As Integer = CInt(Me.Height / 2)
                    Dim pointy As Integer = CInt(Me.Width / 2)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    ' The message names the comma, because it is the only separator the pattern
                    ' keeps.
                    Tt.Show("Введите число (с запятой)!!!", Me, pointy, pointx, 3000)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' As soon as the column 2 cell becomes dirty, clearing the current cell ends the edit, so the
    ''' picked value is stored at once instead of when the user leaves the cell.
    ''' </summary>
    Private Sub DataGridView10k_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView10K.CurrentCellDirtyStateChanged
        Try
            If DataGridView10K.CurrentCell.ColumnIndex = 2 Then
                DataGridView10K.ClearSelection()
                DataGridView10K.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A click in column 2 opens the drop-down as in DataGridView400. A click in column 3 opens the
    ''' row's detail in DataGridView30, chosen by column 1, with the image from column 6.
    ''' </summary>
    Private Sub DataGridView10k_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView10K.CellClick
        Try
            If e.ColumnIndex = 2 Then
                DataGridView10K.CurrentCell = DataGridView10K(e.ColumnIndex, e.RowIndex)
                If Not DataGridView10K.CurrentCell.IsInEditMode Then
                    DataGridView10K.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            If e.ColumnIndex = 3 Then
                ' Stored in a form field, so the layout check below and later code can tell which
                ' row is open.
                Nomerspec = e.RowIndex
                Try

                    Dim pbez As String
                    ' With no value in column 2 the detail panel is closed and nothing is loaded;
                    ' Exit Sub leaves before Nomerspec is used further.
                    If DataGridView10K.Item(2, e.RowIndex).Value = "" Or DataGridView10K.Item(2, e.RowIndex).Value = Nothing Then
                        SplitContainer14.Panel2Collapsed = True

                        Try
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите вариант прокладки!!!") With {.Height = rng.Next(100, 100)}
                            toast.Show()
                        Catch ex As Exception

                        End Try
                        Exit Sub
                    End If
                    ' Column 5 holds the records that are split below; a null here makes Split
                    ' throw into the outer Catch.
                    pbez = DataGridView10K.Item(5, e.RowIndex).Value
                    If DataGridView10K.Item(1, Nomerspec).Value = "Закрытый переход" Then
                        Try
                            DataGridView30.Visible = True
                            DataGridView100K.Visible = False
                            DataGridView30.Columns(3).Visible = False
                            DataGridView30.Columns(6).Visible = False
                            ' Setting RowCount to 0 drops the rows of the previously opened record
                            ' before new ones are added.
                            DataGridView30.RowCount = 0
                            ' Each record in column 5 is split on "^", and each record's fields on
                            ' "*". This closed-crossing layout needs at least 7 fields: name,
                            ' flag, amount, unit, note, flag, optional field 6 and field 7. A
                            ' shorter record throws inside this Try, which leaves the grid partly
                            ' filled.
                            Dim datascv As String() = pbez.Split("^")
                            Dim stroka2 As String()
                            For i = 0 To datascv.Length - 1
                                DataGridView30.Rows.Add()
                                stroka2 = datascv(i).Split("*")
                                ' Column 0 shows a 1-based row number taken from the current row
                                ' count.
                                DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = CStr(DataGridView30.RowCount)
                                DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = stroka2(0)
                                DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                If stroka2(1) = "1" Then
                                    DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                                Else
                                    DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                                End If
                                DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = stroka2(2)
                                ' The units "м2" and "м3" are shown with superscripts, and every
                                ' other unit is copied as is.
                                If stroka2(3) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                                If stroka2(3) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                                If stroka2(3) <> "м2" And stroka2(3) <> "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = stroka2(3)
                                DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = stroka2(4)
                                DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                If stroka2(5) = "1" Then
                                    DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                                Else
                                    DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                                End If
                                ' With 7 fields, field 6 goes to column 13; otherwise field 7
                                ' does. "A*1*5*м2*n*0*X" gives column 13 "X" and column 9 "".
                                ' "A*1*5*м2*n*0*Y*X" gives column 13 "X" and column 9 "Y". With 9
                                ' or more fields, column 9 stays empty.
                                DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = If(stroka2.Length = 7, stroka2(6), stroka2(7))

                                If stroka2.Length = 8 Then
                                    DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = stroka2(6)
                                Else
                                    DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                                End If

                            Next
                            Try
                                ' Disposing the old image first frees the file that Image.FromFile
                                ' holds open. If the new file cannot be loaded, the picture is
                                ' cleared, and index 1 is still chosen, which shows only Panel1 of
                                ' SplitContainer15.
                                If PictureBox72.Image IsNot Nothing Then PictureBox72.Image.Dispose()
                                PictureBox72.Image = Image.FromFile(put1 + DataGridView10K.Item(6, e.RowIndex).Value)
                                ToolStripComboBox3.SelectedIndex = 1
                            Catch ex As Exception
                                PictureBox72.Image = Nothing
                                ToolStripComboBox3.SelectedIndex = 1
                            End Try
                        Catch ex As Exception

                        End Try
                    Else
                        ' The full layout needs at least 9 fields per record: field 2 goes to
                        ' column 3, field 3 to column 4, field 5 to column 6, field 6 is the note,
                        ' field 7 is a flag and field 8 goes to column 13. Only a record with
                        ' exactly 10 fields fills column 9, from field 9.
                        DataGridView30.Visible = True
                        DataGridView100K.Visible = False
                        DataGridView30.Columns(3).Visible = True
                        DataGridView30.Columns(6).Visible = True
                        DataGridView30.RowCount = 0
                        Dim datascv As String() = pbez.Split("^")
                        Dim stroka2 As String()
                        For i = 0 To datascv.Length - 1
                            DataGridView30.Rows.Add()
                            stroka2 = datascv(i).Split("*")
                            DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = CStr(DataGridView30.RowCount)
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = stroka2(0)
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If stroka2(1) = "1" Then
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(3, DataGridView30.RowCount - 1).Value = stroka2(2)
                            DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = stroka2(3)
                            If stroka2(4) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                            If stroka2(4) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                            If stroka2(4) <> "м2" And stroka2(4) <> "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = stroka2(4)
                            DataGridView30.Item(6, DataGridView30.RowCount - 1).Value = stroka2(5)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = stroka2(6)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If stroka2(7) = "1" Then
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = stroka2(8)

                            If stroka2.Length = 10 Then
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = stroka2(9)
                            Else
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                            End If
                        Next
                        Try
                            If PictureBox72.Image IsNot Nothing Then PictureBox72.Image.Dispose()
                            PictureBox72.Image = Image.FromFile(put1 + DataGridView10K.Item(6, e.RowIndex).Value)
                            ToolStripComboBox3.SelectedIndex = 1
                        Catch ex As Exception
                            PictureBox72.Image = Nothing
                            ToolStripComboBox3.SelectedIndex = 1
                        End Try
                    End If
                    ' Reached only when loading finished or its errors were caught inside; the
                    ' detail panel opens with no cell selected.
                    SplitContainer14.Panel2Collapsed = False
                    DataGridView30.CurrentCell = Nothing
                    DataGridView30.ClearSelection()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation and, on Yes, empties DataGridView10K and DataGridView30, closes the
    ''' detail panel and resets both groups of values. Unlike the DataGridView400 handlers, it also
    ''' resets PRAZDEL, PRAZDELgot and PSORT2.
    ''' </summary>
    Private Sub ToolStripButton59_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton59.Click
        Try
            Dim msg As String
            Dim title As String
            Dim style As MsgBoxStyle
            Dim response As MsgBoxResult
            msg = "Очистить расчет???"    ' Define message.
            style = MsgBoxStyle.YesNoCancel    ' Define buttons.
            title = "Сообщение"    ' Define title.
            ' TopMostMsg is added to the style flags together with the buttons and the question
            ' icon.
            response = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
            ' Any answer but Yes, including closing the box, which returns Cancel, leaves
            ' everything unchanged.
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            ' Setting RowCount to 0 removes every row without asking again.
            DataGridView10K.RowCount = 0
            SplitContainer14.Panel2Collapsed = True
            DataGridView30.RowCount = 0

            Try
                PRAZDEL = ""
                PRAZDELV = ""
                PRAZDELgot = ""
                PRAZDELVgot = ""
                PSORT2 = "0"
                PSORTV2 = "0"
                If DataGridView330.RowCount <> 0 Then DataGridView330.Rows.Clear() : DataGridView330.Visible = False
            Catch ex As Exception

            End Try

            Try
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView10k_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView10K.CellValueChanged

    End Sub

    ''' <summary>
    ''' Index 0 shows both panels of SplitContainer15, 1 shows only Panel1 and 2 shows only Panel2.
    ''' Other values leave the layout unchanged.
    ''' </summary>
    Private Sub ToolStripComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox3.SelectedIndexChanged
        Try
            If ToolStripComboBox3.SelectedIndex = 0 Then
                SplitContainer15.Panel1Collapsed = False
                SplitContainer15.Panel2Collapsed = False
            End If
            If ToolStripComboBox3.SelectedIndex = 1 Then
                SplitContainer15.Panel1Collapsed = False
                SplitContainer15.Panel2Collapsed = True
            End If
            If ToolStripComboBox3.SelectedIndex = 2 Then
                ' One panel is expanded before the other is collapsed, so at no step are both
                ' panels collapsed.
                SplitContainer15.Panel2Collapsed = False
                SplitContainer15.Panel1Collapsed = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes the detail view only: the panel collapses and DataGridView30 is emptied, while
    ''' DataGridView10K and the reset values are left as they are.
    ''' </summary>
    Private Sub ToolStripButton60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton60.Click
        Try
            SplitContainer14.Panel2Collapsed = True
            DataGridView30.RowCount = 0
        Catch ex As Exception
        End Try
    End Sub
End Class
