' Handles input on a trench-works editor form. Text boxes are filtered to digits, or to digits and
' decimal separators, and periods are turned into commas. Editing TextBox3T also creates or
' refreshes one highlighted "Остаток" row in DataGridView1T, filled from the Каталог_для_КЛ table,
' then calls PLOSHADT and, when MOZHNOIZMT is 1, stores the form values into BazaT. Grid columns
' 2, 3 and 5 are cleaned while typing through a TextChanged handler attached to the grid's editing
' control. Most handlers wrap their work in Try blocks with empty Catch clauses, so a failing step
' is dropped and the rest continues.
Imports System.Text.RegularExpressions
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

#Region "Таблица работ траншеи (кабельные линии)"

    Private Sub TextBox3T_TextChanged(sender As Object, e As EventArgs) Handles TextBox3T.TextChanged
        Try
            Dim b As Integer = TextBox3T.SelectionStart
            If TextBox3T.Text.Contains(".") Then
                TextBox3T.Text = TextBox3T.Text.Replace(".", ",")
                ' Assigning Text moves the caret to the start. A period and a comma are both one
                ' character, so the saved position is still valid and the caret returns to where
                ' the user was typing.
                TextBox3T.SelectionStart = b
            End If
        Catch ex As Exception

        End Try

        ' With no ComboBox2T text the handler stops here, before the grid update, PLOSHADT and the
        ' BazaT write.
        If ComboBox2T.Text = "" Then Exit Sub
        ' An empty grid gets the marked row at once. Otherwise the loop below looks for an
        ' existing marked row first.
        If ComboBox8T.SelectedItem <> Nothing Then
            If DataGridView1T.RowCount = 0 Then
                DataGridView1T.Rows.Add()
                ' Column 0 holds the 1-based row number as a string, so the first row gets "1".
                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox8T.Text
                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = "Остаток"
                Try
                    ' The first catalog row whose Item(1) & " " & Item(9) equals the ComboBox8T
                    ' text is used. For example, "A" and "B" match the text "A B". Item(12) is
                    ' split on "^", and Split always returns at least one element. So column 6
                    ' gets the part before the first "^", or the whole value if there is none, and
                    ' column 9 keeps the full string. For example, "X^Y" gives "X" and "X^Y".
                    For I = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        If ComboBox8T.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(9) Then

                            Dim brend() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(12).ToString.Split("^")

                            If brend.Length > 0 Then DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = brend(0)


                            DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(12).ToString

                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try

                ' The remainder row's quantity, unit and column 5 are fixed. Only the other
                ' columns stay editable.
                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True
                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "кв.м"
                Try
                    ' The cell is cast to a combo-box cell, and two per-piece units are dropped
                    ' from its list, which leaves "кв.м" set above. If column 4 is not a combo-box
                    ' cell, the cast throws and the catch skips this step.
                    Dim cb As DataGridViewComboBoxCell = CType(DataGridView1T.Item(4, DataGridView1T.RowCount - 1), DataGridViewComboBoxCell)
                    cb.Items.Remove("шт./п.м.") : cb.Items.Remove("шт./через")
                Catch ex As Exception
                End Try

                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True
                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = ""
                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True
                DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Остаток"
                Try
                    ' Columns 0–6 are tinted light green so the remainder row stands apart from
                    ' ordinary rows.
                    DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                Catch ex As Exception
                End Try
                Try
                    PLOSHADT()
                Catch ex As Exception
                End Try
            Else
                ' Rows added inside this loop are not visited, because the upper bound is
                ' evaluated once when the loop starts.
                For I = 0 To DataGridView1T.RowCount - 1

                    ' An existing marked row is only refreshed. The combo items and the green
                    ' colour were already set when the row was created.
                    If DataGridView1T.Item(1, I).ToolTipText = "Остаток" Then

                        DataGridView1T.Item(1, I).Value = ComboBox8T.Text
                        DataGridView1T.Item(1, I).ToolTipText = "Остаток"
                        Try
                            For II = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If ComboBox8T.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(II).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(II).Item(9) Then

                                    Dim brend() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(II).Item(12).ToString.Split("^")
                                    If brend.Length > 0 Then DataGridView1T.Item(6, I).Value = brend(0)
                                    DataGridView1T.Item(9, I).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(II).Item(12).ToString
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        DataGridView1T.Item(3, I).ReadOnly = True
                        DataGridView1T.Item(4, I).Value = "кв.м"
                        DataGridView1T.Item(4, I).ReadOnly = True
                        DataGridView1T.Item(5, I).Value = ""
                        DataGridView1T.Item(5, I).ReadOnly = True
                        DataGridView1T.Item(8, I).Value = "Остаток"
                        ' Only the first marked row is updated, even if more than one carries the
                        ' tooltip.
                        Exit For
                    Else
                        ' A new row is appended only after the last row has been checked and no
                        ' marker was found.
                        If I = DataGridView1T.RowCount - 1 Then

                            DataGridView1T.Rows.Add()
                            DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox8T.Text
                            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = "Остаток"
                            Try
                                For II = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                    If ComboBox8T.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(II).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(II).Item(9) Then

                                        Dim brend() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(II).Item(12).ToString.Split("^")

                                        If brend.Length > 0 Then DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = brend(0)

                                        DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(II).Item(12).ToString

                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True
                            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "кв.м"

                            Try
                                Dim cb As DataGridViewComboBoxCell = CType(DataGridView1T.Item(4, DataGridView1T.RowCount - 1), DataGridViewComboBoxCell)
                                cb.Items.Remove("шт./п.м.") : cb.Items.Remove("шт./через")
                            Catch ex As Exception
                            End Try

                            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True
                            DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = ""
                            DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True
                            DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Остаток"
                            Try
                                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            Catch ex As Exception
                            End Try
                            Try
                                PLOSHADT()
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next
            End If
        End If
        ' Runs whenever ComboBox2T has text, even when ComboBox8T has no selection and the grid is
        ' left alone.
        Try
            PLOSHADT()
        Catch ex As Exception
        End Try
        Try
            ' Values are written only when MOZHNOIZMT is 1. Slot 1 gets the ComboBox3T index as a
            ' string and slots 2–4 get the three text boxes. If ComboBox2T has text but
            ' SelectedIndex is -1, the array access throws and the catch skips the whole write.
            If MOZHNOIZMT = 1 Then
                BazaT(ComboBox2T.SelectedIndex, 1) = CStr(ComboBox3T.SelectedIndex)
                BazaT(ComboBox2T.SelectedIndex, 2) = TextBox1T.Text
                BazaT(ComboBox2T.SelectedIndex, 3) = TextBox2T.Text
                BazaT(ComboBox2T.SelectedIndex, 4) = TextBox3T.Text
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' The tooltip text is chosen from the current collapsed state of Panel2, so it always
    ''' describes what the next click of the button would do.
    ''' </summary>
    Private Sub Button12T_MouseHover(sender As Object, e As EventArgs) Handles Button12T.MouseHover
        Try
            If Not SplitContainer3T.Panel2Collapsed Then
                ToolTip1.SetToolTip(Button12T, "Развернуть изображение!")
            Else
                ToolTip1.SetToolTip(Button12T, "Свернуть изображение!")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Accepts digits and Backspace. Setting Handled stops every other character before it reaches
    ''' the box. TextBox11T, TextBox6T, TextBox22T and TextBox23T use the same filter below.
    ''' </summary>
    Private Sub TextBox4T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4T.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox11T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11T.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Allows digits, comma, period and Backspace. The number of separators is not limited, so
    ''' "1,2,3" gets through. Periods are turned into commas by TextBox5T_TextChanged.
    ''' </summary>
    Private Sub TextBox5T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5T.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If e.KeyChar <> CType(",", Char) Then
                If e.KeyChar <> CType(".", Char) Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same period-to-comma step as in TextBox3T, with the caret restored the same way. The
    ''' reassignment raises this event once more, and that run finds no period and does nothing.
    ''' </summary>
    Private Sub TextBox5T_TextChanged(sender As Object, e As EventArgs) Handles TextBox5T.TextChanged
        Try
            Dim b As Integer = TextBox5T.SelectionStart
            If TextBox5T.Text.Contains(".") Then
                TextBox5T.Text = TextBox5T.Text.Replace(".", ",")
                TextBox5T.SelectionStart = b
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox6T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6T.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same decimal filter as TextBox5T. TextBox7T_TextChanged then turns periods into commas.
    ''' </summary>
    Private Sub TextBox7T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7T.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If e.KeyChar <> CType(",", Char) Then
                If e.KeyChar <> CType(".", Char) Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBox7T_TextChanged(sender As Object, e As EventArgs) Handles TextBox7T.TextChanged
        Try
            Dim b As Integer = TextBox7T.SelectionStart
            If TextBox7T.Text.Contains(".") Then
                TextBox7T.Text = TextBox7T.Text.Replace(".", ",")
                TextBox7T.SelectionStart = b
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox22T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox22T.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox23T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox23T.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same decimal filter again. TextBox24T_TextChanged below does the comma conversion for this
    ''' box.
    ''' </summary>
    Private Sub TextBox24T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox24T.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If e.KeyChar <> CType(",", Char) Then
                If e.KeyChar <> CType(".", Char) Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBox24T_TextChanged(sender As Object, e As EventArgs) Handles TextBox24T.TextChanged
        Try
            Dim b As Integer = TextBox24T.SelectionStart
            If TextBox24T.Text.Contains(".") Then
                TextBox24T.Text = TextBox24T.Text.Replace(".", ",")
                TextBox24T.SelectionStart = b
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The grid reuses its editing control across cells. Removing the handler before adding it
    ''' keeps CellEditing1 attached only once, however many times editing starts. The handler is
    ''' never detached when other columns are edited, which is why CellEditing1 checks the column
    ''' again.
    ''' </summary>
    Sub editStart1(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1T.EditingControlShowing
        Try
            If DataGridView1T.RowCount > 0 Then If DataGridView1T.CurrentCell.ColumnIndex = 2 Or DataGridView1T.CurrentCell.ColumnIndex = 3 Or DataGridView1T.CurrentCell.ColumnIndex = 5 Then RemoveHandler DataGridView1T.EditingControl.TextChanged, AddressOf CellEditing1 : AddHandler DataGridView1T.EditingControl.TextChanged, New EventHandler(AddressOf CellEditing1)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Removes any character other than a digit, a comma or a minus sign from the text being edited
    ''' in grid columns 2, 3 and 5. When something is removed, the caret is moved back and an error
    ''' tooltip is shown.
    ''' </summary>
    Sub CellEditing1(sender As Object, e As EventArgs)
        Try
            ' Needed because the handler can still be attached while a cell in a different column
            ' is being edited.
            If DataGridView1T.CurrentCell.ColumnIndex = 2 Or DataGridView1T.CurrentCell.ColumnIndex = 3 Or DataGridView1T.CurrentCell.ColumnIndex = 5 Then
                ' The cast assumes a text-box editing control. Any other control throws, and the
                ' catch ignores it.
                Dim editBox As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim patternD As String
                patternD = "[^0-9,-]"
                If System.Text.RegularExpressions.Regex.IsMatch(editBox.Text, patternD) Then

                    Dim selSt As Integer = editBox.SelectionStart
                    ' Counts only the rejected characters to the left of the caret. For example,
                    ' with "12a,5" and the caret at 3, just after "a", one character is removed,
                    ' so the caret lands at 2 in "12,5".
                    Dim removed As Integer = System.Text.RegularExpressions.Regex.Matches(editBox.Text.Substring(0, selSt), patternD).Count

                    ' Replacing Text raises TextChanged again. That nested run finds nothing to
                    ' remove and stops at the IsMatch check.
                    editBox.Text = System.Text.RegularExpressions.Regex.Replace(editBox.Text, patternD, "")
                    ' The caret steps back by the number of characters removed before it.
                    editBox.SelectionStart = selSt - removed
                    ' Me.Height / 2 is floating division, converted to Integer with rounding. The
                    ' tooltip appears near the middle of the form, measured from the form's
                    ' top-left corner, and hides after 3000 ms.
                    Dim CellHeight As Integer = Me.Height / 2
                    Dim CellWidth As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, CellWidth, CellHeight, 3000)

                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        Try
            ' Inserts the diameter sign at the caret, replacing any selected text in TextBox21T.
            TextBox21T.SelectedText = "Ø"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' TextBox23T can be edited only while the box is checked. When unchecked it is disabled and
    ''' coloured green.
    ''' </summary>
    Private Sub CheckBox1T_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1T.CheckedChanged
        Try
            If CheckBox1T.Checked Then
                TextBox23T.BackColor = Color.White
                TextBox23T.Enabled = True
            Else
                TextBox23T.BackColor = Color.Green
                TextBox23T.Enabled = False

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same digits, comma, period and Backspace filter as TextBox5T, applied to TextBox1D.
    ''' </summary>
    Private Sub TextBox1D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1D.KeyPress
        If Not (Char.IsDigit(e.KeyChar)) Then
            If e.KeyChar <> CType(",", Char) Then
                If e.KeyChar <> CType(".", Char) Then
                    If e.KeyChar <> ChrW(Keys.Back) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
End Class
