''' <summary>
''' Lets the user edit two lists of wires, one in DataGridView50 and one in DataGridView51, and
''' stores them as one delimited string on the Механика form. In each row the user picks a wire from
''' a combo whose items are built from Механика.DataGridView8 as "name - №n". Picking a wire fills a
''' text column from Первоначальная_База.DataGridView5, and the height columns accept only digits
''' and minus signs. Button1 and Button2 check both grids, turn them into a string for
''' Механика.PROVOD1 and/or PROVOD2, call Механика.OBNOVITRASCHET, blank part of
''' Механика.DataGridView5R and close the form. The digit filters are attached through
''' EditingControlShowing, and each handler swallows its own exceptions in empty Catch blocks.
''' </summary>
Public Class Механика_провода
    ''' <summary>
    ''' Used only to size the toast forms. Both bounds of each Next call are equal, so the values
    ''' are fixed.
    ''' </summary>
    Dim rng As New Random
    ''' <summary>
    ''' One ToolTip shared by CellEditing1 and CellEditing2 to show the integer-only warning.
    ''' </summary>
    Dim Tt As New ToolTip
    ''' <summary>
    ''' Chooses which Механика slot Button1 writes. 1 means PROVOD1 with PictureBox1/PictureBox10;
    ''' any other value means PROVOD2 with PictureBox2/PictureBox20. Button2 ignores it.
    ''' </summary>
    Public PROV As Integer = 1
    ''' <summary>
    ''' 4096 is MsgBoxStyle.SystemModal, the same flag the error boxes add as a bare literal.
    ''' </summary>
    Private Const TopMostMsg As Integer = &H1000 'value for the messagebox to be topmost

    ''' <summary>
    ''' In DataGridView50, column 3 holds the wire combo and column 4 the delete button.
    ''' </summary>
    Private Sub DataGridView50_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView50.CellClick
        Try
            If e.ColumnIndex = 3 Then
                ' Making the clicked cell current, entering edit mode and sending F4 opens the
                ' combo's drop-down on the first click.
                DataGridView50.CurrentCell = DataGridView50(e.ColumnIndex, e.RowIndex)
                If DataGridView50.CurrentCell.IsInEditMode = False Then
                    DataGridView50.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
            If e.ColumnIndex = 4 Then
                ' The row is removed at once, with no confirmation. If row 0 is removed, the next
                ' add in ToolStripButton1_Click copies whichever row is now first.
                DataGridView50.Rows.RemoveAt(e.RowIndex)
                Try
                    ' Random.Next returns minValue when both bounds are equal, so this always
                    ' passes 2000, and the height set below is always 100.
                    Dim ToastForm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Провод удалён!!!")
                    ToastForm.Height = rng.Next(100, 100)
                    ToastForm.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs before CellClick. It leaves only the pressed combo cell highlighted and drops the
    ''' current cell, so the following CellClick sets CurrentCell anew and begins a new edit.
    ''' </summary>
    Private Sub DataGridView50_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView50.CellMouseDown
        Try
            If e.ColumnIndex = 3 Then
                DataGridView50.ClearSelection()
                DataGridView50(e.ColumnIndex, e.RowIndex).Selected = True
                DataGridView50.CurrentCell = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView50_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView50.CurrentCellDirtyStateChanged
        Try
            ' This fires as soon as the combo selection changes, before the value is committed, so
            ' the chosen text is read from EditedFormattedValue.
            If DataGridView50.CurrentCell.ColumnIndex = 3 Then
                Try
                    Dim cellName As String = CStr(DataGridView50.CurrentCell.EditedFormattedValue)
                    ' Example: if DataGridView8 row index 2 holds "X Y", its combo item is "X Y -
                    ' №3". A base row with "X" in column 1 and "Y" in column 2 matches, and "X" is
                    ' written into column 0 of the edited row. If no base row matches, column 0
                    ' keeps its old value.
                    For ii As Integer = 0 To Механика.DataGridView8.RowCount - 1 Step +1
                        If cellName = Механика.DataGridView8(1, ii).Value + " - №" + CStr(ii + 1) Then
                            For jj As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step +1
                                ' A base row matches when its columns 1 and 2, joined by one
                                ' space, equal the DataGridView8 name; only the first such row is
                                ' used.
                                If Первоначальная_База.DataGridView5(1, jj).Value + " " + Первоначальная_База.DataGridView5(2, jj).Value = Механика.DataGridView8(1, ii).Value Then
                                    DataGridView50(0, DataGridView50.CurrentCell.RowIndex).Value = Первоначальная_База.DataGridView5(1, jj).Value
                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
                ' Clearing the current cell takes the grid out of edit mode right after the
                ' lookup.
                DataGridView50.ClearSelection()
                DataGridView50.CurrentCell = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the DataGridView50 handler, but here the combo is column 0 and the delete button is
    ''' still column 4.
    ''' </summary>
    Private Sub DataGridView51_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView51.CellClick
        Try
            If e.ColumnIndex = 0 Then
                ' Same one-click drop-down sequence as for column 3 of DataGridView50.
                DataGridView51.CurrentCell = DataGridView51(e.ColumnIndex, e.RowIndex)
                If DataGridView51.CurrentCell.IsInEditMode = False Then
                    DataGridView51.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
            If e.ColumnIndex = 4 Then
                ' Deletes without confirmation, like the DataGridView50 handler.
                DataGridView51.Rows.RemoveAt(e.RowIndex)
                Try
                    Dim ToastForm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Провод удалён!!!")
                    ToastForm.Height = rng.Next(100, 100)
                    ToastForm.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView51_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView51.CellMouseDown
        Try
            ' Same highlight-and-release step as DataGridView50_CellMouseDown, for the combo in
            ' column 0.
            If e.ColumnIndex = 0 Then
                DataGridView51.ClearSelection()
                DataGridView51(e.ColumnIndex, e.RowIndex).Selected = True
                DataGridView51.CurrentCell = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView51_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView51.CurrentCellDirtyStateChanged
        Try
            ' Same lookup as for DataGridView50, keyed on column 0, which holds the combo in this
            ' grid.
            If DataGridView51.CurrentCell.ColumnIndex = 0 Then
                Try
                    Dim cellName As String = CStr(DataGridView51.CurrentCell.EditedFormattedValue)
                    For ii As Integer = 0 To Механика.DataGridView8.RowCount - 1 Step +1
                        If cellName = Механика.DataGridView8(1, ii).Value + " - №" + CStr(ii + 1) Then
                            For jj As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step +1
                                If Первоначальная_База.DataGridView5(1, jj).Value + " " + Первоначальная_База.DataGridView5(2, jj).Value = Механика.DataGridView8(1, ii).Value Then
                                    ' The found base value goes into column 1, because column 0 of
                                    ' this grid is the combo itself.
                                    DataGridView51(1, DataGridView51.CurrentCell.RowIndex).Value = Первоначальная_База.DataGridView5(1, jj).Value
                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
                DataGridView51.ClearSelection()
                DataGridView51.CurrentCell = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Механика_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Первоначальная.STILLEPRPO picks the colour theme. 0, or any value other than 1 and
            ' 2, keeps the designer colours; 1 gives dark grey with light grey panels; 2 gives
            ' Maroon with MistyRose panels.
            If Первоначальная.STILLEPRPO = 0 Then

            End If
            If Первоначальная.STILLEPRPO = 1 Then
                ' The nested CType calls only turn each byte literal into an Integer. All three
                ' channels are 64, giving a neutral grey; the panels below use 224 the same way.
                Me.BackColor = Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
                Me.GroupBox1.BackColor = Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
                Me.GroupBox2.BackColor = Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
                Me.ToolStrip8.BackColor = Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
                Me.RichTextBox1.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                Me.RichTextBox2.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                Me.PictureBox10.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                Me.DataGridView50.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
                Me.DataGridView51.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
            End If
            If Первоначальная.STILLEPRPO = 2 Then
                ' Same set of controls as the grey theme, so the two branches must be kept in step
                ' when controls are added.
                Me.BackColor = Color.Maroon
                Me.GroupBox1.BackColor = Color.Maroon
                Me.GroupBox2.BackColor = Color.Maroon
                Me.ToolStrip8.BackColor = Color.Maroon
                Me.RichTextBox1.BackColor = Color.MistyRose
                Me.RichTextBox2.BackColor = Color.MistyRose
                Me.PictureBox10.BackColor = Color.MistyRose
                Me.DataGridView50.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                Me.DataGridView51.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub editStart1(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView50.EditingControlShowing
        Try
            ' Runs each time an editing control appears. Only column 1 of DataGridView50, the
            ' height, gets the digit filter.
            If DataGridView50.RowCount > 0 Then
                If DataGridView50.CurrentCell.ColumnIndex = 1 Then
                    ' Removing before adding keeps a single CellEditing1 subscription if the same
                    ' editing control is shown again. The subscription is not removed when other
                    ' columns are edited, so CellEditing1 checks the column itself.
                    RemoveHandler DataGridView50.EditingControl.TextChanged, AddressOf CellEditing1
                    AddHandler DataGridView50.EditingControl.TextChanged, New EventHandler(AddressOf CellEditing1)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub CellEditing1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' This check guards the DirectCast below, because the handler can still be subscribed
            ' when an edit in another column raises TextChanged.
            If DataGridView50.CurrentCell.ColumnIndex = 1 Then
                Dim dcTB As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                ' Any character other than a digit or '-' is invalid. Minus signs are kept
                ' wherever they appear, so "1-2" passes unchanged.
                Dim notANumber As String = "[^0-9-]"
                If System.Text.RegularExpressions.Regex.IsMatch(dcTB.Text, notANumber) Then
                    Dim selstop As Integer = dcTB.SelectionStart
                    ' Counts the invalid characters left of the caret. Example: "12a3" with the
                    ' caret at 3 (after 'a') gives removed = 1; the text becomes "123" and the
                    ' caret goes to 2, just after "2".
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(dcTB.Text.Substring(0, selstop), notANumber).Count
                    ' Setting Text raises TextChanged again and re-enters this method. That second
                    ' pass finds nothing to strip and does nothing.
                    dcTB.Text = System.Text.RegularExpressions.Regex.Replace(dcTB.Text, notANumber, "")
                    ' The caret moves back by the number of characters removed before it.
                    dcTB.SelectionStart = selstop - removed
                    ' The warning is placed at half the form's width and height, relative to the
                    ' form, and stays for 3000 ms.
                    Dim yy As Double = Me.Height / 2
                    Dim xx As Double = Me.Width / 2
                    Dim ypos As Integer = Math.Round(yy)
                    Dim xpos As Integer = Math.Round(xx)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, xpos, ypos, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub editStart2(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView51.EditingControlShowing
        Try
            If DataGridView51.RowCount > 0 Then
                ' Same as editStart1, but the filter goes on column 2 of DataGridView51, which
                ' holds the height in this grid.
                If DataGridView51.CurrentCell.ColumnIndex = 2 Then
                    RemoveHandler DataGridView51.EditingControl.TextChanged, AddressOf CellEditing2
                    AddHandler DataGridView51.EditingControl.TextChanged, New EventHandler(AddressOf CellEditing2)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub CellEditing2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Same stripping, caret correction and warning as CellEditing1, applied to column 2 of
            ' DataGridView51.
            If DataGridView51.CurrentCell.ColumnIndex = 2 Then
                Dim dcTB As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim notANumber As String = "[^0-9-]"
                If System.Text.RegularExpressions.Regex.IsMatch(dcTB.Text, notANumber) Then
                    Dim selstop As Integer = dcTB.SelectionStart
                    ' Example: "7x" with the caret at 2 gives removed = 1, text "7" and the caret
                    ' at 1.
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(dcTB.Text.Substring(0, selstop), notANumber).Count
                    dcTB.Text = System.Text.RegularExpressions.Regex.Replace(dcTB.Text, notANumber, "")
                    dcTB.SelectionStart = selstop - removed
                    Dim yy As Double = Me.Height / 2
                    Dim xx As Double = Me.Width / 2
                    Dim ypos As Integer = Math.Round(yy)
                    Dim xpos As Integer = Math.Round(xx)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, xpos, ypos, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            ' An empty grid gets a fresh row whose combo in column 3 is filled from DataGridView8.
            ' Later rows are made with AddCopy(0) from the first row, so the combo list is filled
            ' only here.
            If DataGridView50.RowCount = 0 Then
                DataGridView50.Rows.Add()
                ' A new row starts with empty text and "0" in both numeric columns, so the height
                ' already passes the later not-empty check.
                DataGridView50(0, DataGridView50.RowCount - 1).Value = ""
                DataGridView50(1, DataGridView50.RowCount - 1).Value = "0"
                DataGridView50(2, DataGridView50.RowCount - 1).Value = "0"
                Dim COMBO As DataGridViewComboBoxCell = DataGridView50.Item(3, 0)
                For ii As Integer = 0 To Механика.DataGridView8.RowCount - 1 Step +1
                    ' The "name - №n" format with a 1-based n is rebuilt for matching in the
                    ' dirty-state handler, Button1 and Button2, so a change here needs the same
                    ' change there.
                    COMBO.Items.Add(Механика.DataGridView8(1, ii).Value + " - №" + CStr(ii + 1))
                Next
            Else
                ' After the copy, columns 0 to 2 are set explicitly and column 3 is left for the
                ' user to choose.
                DataGridView50.Rows.AddCopy(0)
                DataGridView50(0, DataGridView50.RowCount - 1).Value = ""
                DataGridView50(1, DataGridView50.RowCount - 1).Value = "0"
                DataGridView50(2, DataGridView50.RowCount - 1).Value = "0"
            End If
            Try
                Dim ToastForm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Провод добавлен!!!")
                ToastForm.Height = rng.Next(100, 100)
                ToastForm.Show()
            Catch ex As Exception
            End Try
            ' Leaves no cell active or highlighted after the add.
            DataGridView50.CurrentCell = Nothing
            DataGridView50.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Try
            ' Same as ToolStripButton1_Click for DataGridView51: the combo is column 0, and the
            ' text, height and value columns are 1, 2 and 3.
            If DataGridView51.RowCount = 0 Then
                DataGridView51.Rows.Add()
                DataGridView51(1, DataGridView51.RowCount - 1).Value = ""
                DataGridView51(2, DataGridView51.RowCount - 1).Value = "0"
                DataGridView51(3, DataGridView51.RowCount - 1).Value = "0"
                ' The combo of the first row is the only one filled; AddCopy(0) builds later rows
                ' from it.
                Dim COMBO As DataGridViewComboBoxCell = DataGridView51.Item(0, 0)
                For ii As Integer = 0 To Механика.DataGridView8.RowCount - 1 Step +1
                    COMBO.Items.Add(Механика.DataGridView8(1, ii).Value + " - №" + CStr(ii + 1))
                Next
            Else
                DataGridView51.Rows.AddCopy(0)
                DataGridView51(1, DataGridView51.RowCount - 1).Value = ""
                DataGridView51(2, DataGridView51.RowCount - 1).Value = "0"
                DataGridView51(3, DataGridView51.RowCount - 1).Value = "0"
            End If
            Try
                Dim ToastForm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Провод добавлен!!!")
                ToastForm.Height = rng.Next(100, 100)
                ToastForm.Show()
            Catch ex As Exception
            End Try
            DataGridView51.CurrentCell = Nothing
            DataGridView51.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' An exception in any check lands in the empty Catch below. The remaining checks are
            ' then skipped, and the method goes on to the save steps.
            Try
                ' Clearing the current cells first ends any open edit, so the checks read
                ' committed values.
                DataGridView50.CurrentCell = Nothing
                DataGridView51.CurrentCell = Nothing

                ' Heights are column 1 of DataGridView50 and column 2 of DataGridView51. The first
                ' empty one stops the save with an error box and leaves the form open.
                For ii As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                    If DataGridView50(1, ii).Value = "" Or DataGridView50(1, ii).Value = Nothing Then
                        ' 0 + 16 + 4096 means an OK button, the critical icon and the system-modal
                        ' flag.
                        MsgBox("Заполните высоту до нижнего провода!!!", 0 + 16 + 4096, "Ошибка")
                        Exit Sub
                    End If
                Next

                For ii As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                    If DataGridView51(2, ii).Value = "" Or DataGridView51(2, ii).Value = Nothing Then
                        MsgBox("Заполните высоту до нижнего провода!!!", 0 + 16 + 4096, "Ошибка")
                        Exit Sub
                    End If
                Next

                ' Wire choices are column 3 of DataGridView50 and column 0 of DataGridView51.
                For ii As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                    If DataGridView50(3, ii).Value = "" Or DataGridView50(3, ii).Value = Nothing Then
                        MsgBox("Выбирите марку провода!!!", 0 + 16 + 4096, "Ошибка")
                        Exit Sub
                    End If
                Next

                For ii As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                    If DataGridView51(0, ii).Value = "" Or DataGridView51(0, ii).Value = Nothing Then
                        MsgBox("Выбирите марку провода!!!", 0 + 16 + 4096, "Ошибка")
                        Exit Sub
                    End If
                Next

                ' Each wire listed in Механика.DataGridView8 must be chosen in at least one row of
                ' either grid; AAA becomes 1 on the first match. Example: with three DataGridView8
                ' rows and only №1 and №3 chosen, the check for №2 fails and names that wire.
                For jj As Integer = 0 To Механика.DataGridView8.RowCount - 1 Step +1
                    Dim AAA As Integer = 0
                    For ii As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                        If DataGridView50(3, ii).Value = Механика.DataGridView8(1, jj).Value + " - №" + CStr(jj + 1) Then
                            AAA = 1
                            Exit For
                        End If
                    Next
                    For ii As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                        If DataGridView51(0, ii).Value = Механика.DataGridView8(1, jj).Value + " - №" + CStr(jj + 1) Then
                            AAA = 1
                            Exit For
                        End If
                    Next
                    If AAA = 0 Then
                        MsgBox("На опоре нет провода: " + Механика.DataGridView8(1, jj).Value, 0 + 16 + 4096, "Ошибка")
                        Exit Sub
                    End If
                Next
            Catch ex As Exception
            End Try

            ' When both grids are empty, every DataGridView8 row fails the check above, so this
            ' prompt is reached only when DataGridView8 has no rows or a check threw. Yes clears
            ' the slot chosen by PROV and returns without recalculating. No or Cancel falls
            ' through and saves "^".
            If DataGridView50.RowCount = 0 And DataGridView51.RowCount = 0 Then
                Dim msg, title As String
                Dim style As MsgBoxStyle
                Dim response As MsgBoxResult
                '   Set the prompt.
                msg = "Провода не заполнены, применить???"
                '   Set the style and title.
                style = vbYesNoCancel
                title = "Сообщение"
                '   Display message.
                response = MsgBox(msg, style + 32 + TopMostMsg, title)
                If response = vbYes Then
                    If PROV = 1 Then
                        Механика.PROVOD1 = ""
                        Механика.PictureBox1.Visible = True
                        Механика.PictureBox10.Visible = False
                    Else
                        Механика.PROVOD2 = ""
                        Механика.PictureBox2.Visible = True
                        Механика.PictureBox20.Visible = False
                    End If
                    Exit Sub
                End If
            End If

            Try
                ' Each row becomes four fields: text*height*value*n, where n is the 1-based
                ' DataGridView8 index of the chosen wire. Rows are joined by "*" as well, so each
                ' half is a flat list read in groups of four.
                Dim PROV_L_H As String = ""
                Dim PROV_R_H As String = ""
                For ii As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                    Dim nn As String = ""
                    For jj As Integer = 0 To Механика.DataGridView8.RowCount - 1 Step +1
                        If DataGridView50(3, ii).Value = Механика.DataGridView8(1, jj).Value + " - №" + CStr(jj + 1) Then
                            ' If no item matches, n stays "" and the row still gives four fields,
                            ' with the last one empty.
                            nn = CStr(jj + 1)
                            Exit For
                        End If
                    Next
                    If ii = 0 Then
                        ' Example: rows ("X","5","0", item №1) and ("X","7","0", item №2) give
                        ' "X*5*0*1*X*7*0*2".
                        PROV_L_H = DataGridView50(0, ii).Value + "*" + DataGridView50(1, ii).Value + "*" + DataGridView50(2, ii).Value + "*" + nn
                    Else
                        PROV_L_H = PROV_L_H + "*" + DataGridView50(0, ii).Value + "*" + DataGridView50(1, ii).Value + "*" + DataGridView50(2, ii).Value + "*" + nn
                    End If
                Next
                For ii As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                    Dim nn As String = ""
                    For jj As Integer = 0 To Механика.DataGridView8.RowCount - 1 Step +1
                        If DataGridView51(0, ii).Value = Механика.DataGridView8(1, jj).Value + " - №" + CStr(jj + 1) Then
                            nn = CStr(jj + 1)
                            Exit For
                        End If
                    Next
                    If ii = 0 Then
                        ' DataGridView51 rows contribute columns 1, 2 and 3, then n, so both
                        ' halves keep the same field order although the combo sits in a different
                        ' column.
                        PROV_R_H = DataGridView51(1, ii).Value + "*" + DataGridView51(2, ii).Value + "*" + DataGridView51(3, ii).Value + "*" + nn
                    Else
                        PROV_R_H = PROV_R_H + "*" + DataGridView51(1, ii).Value + "*" + DataGridView51(2, ii).Value + "*" + DataGridView51(3, ii).Value + "*" + nn
                    End If
                Next
                ' The halves are joined with "^", e.g. "X*5*0*1^Y*6*0*2". With both grids empty
                ' the result is just "^". The picture pair is swapped to mark the slot as filled.
                If PROV = 1 Then
                    Механика.PROVOD1 = PROV_L_H + "^" + PROV_R_H
                    Механика.PictureBox1.Visible = False
                    Механика.PictureBox10.Visible = True
                Else
                    Механика.PROVOD2 = PROV_L_H + "^" + PROV_R_H
                    Механика.PictureBox2.Visible = False
                    Механика.PictureBox20.Visible = True
                End If

            Catch ex As Exception
            End Try

            Механика.OBNOVITRASCHET()

            Try
                ' After the recalculation, the cells from column 2 onward in row Механика.rr of
                ' DataGridView5R are blanked; columns 0 and 1 keep their values.
                For jj As Integer = 2 To Механика.DataGridView5R.ColumnCount - 1 Step +1
                    Механика.DataGridView5R(jj, Механика.rr).Value = ""
                Next
            Catch ex As Exception
            End Try

            Try
                Dim ToastForm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                ToastForm.Height = rng.Next(100, 100)
                ToastForm.Show()
            Catch ex As Exception
            End Try
            ' The form closes only when no check returned early. A failed check leaves it open
            ' with the grids as they were.
            Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same checks and serialization as Button1_Click, but writes the result to both
    ''' PROVOD1 and PROVOD2 and swaps both picture pairs, whatever PROV holds.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Try
                DataGridView50.CurrentCell = Nothing
                DataGridView51.CurrentCell = Nothing

                For ii As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                    ' Same height checks as Button1: column 1 of DataGridView50 and column 2 of
                    ' DataGridView51.
                    If DataGridView50(1, ii).Value = "" Or DataGridView50(1, ii).Value = Nothing Then
                        MsgBox("Заполните высоту до нижнего провода!!!", 0 + 16 + 4096, "Ошибка")
                        Exit Sub
                    End If
                Next

                For ii As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                    If DataGridView51(2, ii).Value = "" Or DataGridView51(2, ii).Value = Nothing Then
                        MsgBox("Заполните высоту до нижнего провода!!!", 0 + 16 + 4096, "Ошибка")
                        Exit Sub
                    End If
                Next

                For ii As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                    If DataGridView50(3, ii).Value = "" Or DataGridView50(3, ii).Value = Nothing Then
                        MsgBox("Выбирите марку провода!!!", 0 + 16 + 4096, "Ошибка")
                        Exit Sub
                    End If
                Next

                For ii As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                    If DataGridView51(0, ii).Value = "" Or DataGridView51(0, ii).Value = Nothing Then
                        MsgBox("Выбирите марку провода!!!", 0 + 16 + 4096, "Ошибка")
                        Exit Sub
                    End If
                Next

                ' Same rule as in Button1: every DataGridView8 wire must appear in at least one
                ' grid, or the save stops.
                For jj As Integer = 0 To Механика.DataGridView8.RowCount - 1 Step +1
                    Dim AAA As Integer = 0
                    For ii As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                        If DataGridView50(3, ii).Value = Механика.DataGridView8(1, jj).Value + " - №" + CStr(jj + 1) Then
                            AAA = 1
                            Exit For
                        End If
                    Next
                    For ii As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                        If DataGridView51(0, ii).Value = Механика.DataGridView8(1, jj).Value + " - №" + CStr(jj + 1) Then
                            AAA = 1
                            Exit For
                        End If
                    Next
                    If AAA = 0 Then
                        MsgBox("На опоре нет провода: " + Механика.DataGridView8(1, jj).Value, 0 + 16 + 4096, "Ошибка")
                        Exit Sub
                    End If
                Next
            Catch ex As Exception
            End Try

            If DataGridView50.RowCount = 0 And DataGridView51.RowCount = 0 Then
                Dim msg, title As String
                Dim style As MsgBoxStyle
                Dim response As MsgBoxResult
                '   Set the prompt.
                msg = "Провода не заполнены, применить???"
                '   Set the style and title.
                style = vbYesNoCancel
                title = "Сообщение"
                '   Display message.
                response = MsgBox(msg, style + 32 + TopMostMsg, title)
                ' Yes clears both slots and shows both "empty" pictures, then returns without
                ' recalculating.
                If response = vbYes Then
                    Механика.PROVOD1 = ""
                    Механика.PictureBox1.Visible = True
                    Механика.PictureBox10.Visible = False
                    Механика.PROVOD2 = ""
                    Механика.PictureBox2.Visible = True
                    Механика.PictureBox20.Visible = False
                    Exit Sub
                End If
            End If

            ' Builds the same left^right string as Button1, then stores that one string in both
            ' slots.
            Try
                Dim PROV_L_H As String = ""
                Dim PROV_R_H As String = ""
                For ii As Integer = 0 To DataGridView50.RowCount - 1 Step +1
                    Dim nn As String = ""
                    For jj As Integer = 0 To Механика.DataGridView8.RowCount - 1 Step +1
                        If DataGridView50(3, ii).Value = Механика.DataGridView8(1, jj).Value + " - №" + CStr(jj + 1) Then
                            nn = CStr(jj + 1)
                            Exit For
                        End If
                    Next
                    If ii = 0 Then
                        ' Field order per row is text*height*value*n, as in Button1, so both
                        ' buttons produce strings of the same shape.
                        PROV_L_H = DataGridView50(0, ii).Value + "*" + DataGridView50(1, ii).Value + "*" + DataGridView50(2, ii).Value + "*" + nn
                    Else
                        PROV_L_H = PROV_L_H + "*" + DataGridView50(0, ii).Value + "*" + DataGridView50(1, ii).Value + "*" + DataGridView50(2, ii).Value + "*" + nn
                    End If
                Next
                For ii As Integer = 0 To DataGridView51.RowCount - 1 Step +1
                    Dim nn As String = ""
                    For jj As Integer = 0 To Механика.DataGridView8.RowCount - 1 Step +1
                        If DataGridView51(0, ii).Value = Механика.DataGridView8(1, jj).Value + " - №" + CStr(jj + 1) Then
                            nn = CStr(jj + 1)
                            Exit For
                        End If
                    Next
                    If ii = 0 Then
                        PROV_R_H = DataGridView51(1, ii).Value + "*" + DataGridView51(2, ii).Value + "*" + DataGridView51(3, ii).Value + "*" + nn
                    Else
                        PROV_R_H = PROV_R_H + "*" + DataGridView51(1, ii).Value + "*" + DataGridView51(2, ii).Value + "*" + DataGridView51(3, ii).Value + "*" + nn
                    End If
                Next

                Механика.PROVOD1 = PROV_L_H + "^" + PROV_R_H
                Механика.PictureBox1.Visible = False
                Механика.PictureBox10.Visible = True
                Механика.PROVOD2 = PROV_L_H + "^" + PROV_R_H
                Механика.PictureBox2.Visible = False
                Механика.PictureBox20.Visible = True

            Catch ex As Exception
            End Try

            Механика.OBNOVITRASCHET()

            Try
                ' Blanks the same DataGridView5R cells as Button1, from column 2 onward in row
                ' Механика.rr.
                For jj As Integer = 2 To Механика.DataGridView5R.ColumnCount - 1 Step +1
                    Механика.DataGridView5R(jj, Механика.rr).Value = ""
                Next
            Catch ex As Exception
            End Try

            Try
                Dim ToastForm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                ToastForm.Height = rng.Next(100, 100)
                ToastForm.Show()
            Catch ex As Exception
            End Try
            ' Reached only when every check passed or a check threw. An early return leaves the
            ' form open.
            Close()
        Catch ex As Exception
        End Try
    End Sub

End Class
