' Guards numeric input on the trench editor form and computes the backfill area of a casing pipe.
' KeyPress handlers let only digits, comma, period and backspace reach most text boxes, and only
' digits and backspace reach TextBox4G and TextBox11G. The matching TextChanged handlers turn each
' period into a comma and keep the caret in place. Grid cells are filtered differently:
' EditingControlShowing attaches a TextChanged handler to chosen columns that strips everything
' except digits and commas and shows an error tooltip. RPLOSHAD subtracts the sections of the
' pipes listed in DataGridView3G from the inner section of the pipe chosen in ComboBox9, using
' sizes looked up in the catalog table of Кабель_основная.Database1DataSet1, and changes to the
' combo, TextBox11, TextBox12 or the grid run it again.
Imports System.Text.RegularExpressions  'Добавлена проверочка на ввод цифр
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning Text raises TextChanged again, but that second pass finds no period and does
    ''' nothing, so there is no loop. Exceptions are swallowed.
    ''' </summary>
    Private Sub TextBox22U_TextChanged(sender As Object, e As EventArgs) Handles TextBox22U.TextChanged

        Try
            ' Assigning Text puts the caret back at the start, so the position is saved first. A
            ' period is swapped for a comma one for one, so the saved index still points to the
            ' same place afterwards.
            Dim i As Integer = TextBox22U.SelectionStart
            If TextBox22U.Text.Contains(".") Then
                TextBox22U.Text = TextBox22U.Text.Replace(".", ",")
                TextBox22U.SelectionStart = i
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Setting e.Handled drops the keystroke. Only digits, comma, period and backspace get through,
    ''' and every other character is discarded, including control characters other than backspace.
    ''' Periods are let through because the TextChanged handler below turns them into commas.
    ''' </summary>
    Private Sub TextBox24U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox24U.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same period-to-comma conversion as TextBox22U. The other KeyPress/TextChanged pairs
    ''' in this class repeat the same pattern, one per text box.
    ''' </summary>
    Private Sub TextBox24U_TextChanged(sender As Object, e As EventArgs) Handles TextBox24U.TextChanged
        Try
            Dim i As Integer = TextBox24U.SelectionStart
            If TextBox24U.Text.Contains(".") Then
                TextBox24U.Text = TextBox24U.Text.Replace(".", ",")
                TextBox24U.SelectionStart = i
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox25U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox25U.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox25U_TextChanged(sender As Object, e As EventArgs) Handles TextBox25U.TextChanged
        Try
            Dim i As Integer = TextBox25U.SelectionStart
            If TextBox25U.Text.Contains(".") Then
                TextBox25U.Text = TextBox25U.Text.Replace(".", ",")
                TextBox25U.SelectionStart = i
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox26U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox26U.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox26U_TextChanged(sender As Object, e As EventArgs) Handles TextBox26U.TextChanged
        Try
            Dim i As Integer = TextBox26U.SelectionStart
            If TextBox26U.Text.Contains(".") Then
                TextBox26U.Text = TextBox26U.Text.Replace(".", ",")
                TextBox26U.SelectionStart = i
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox27U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox27U.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox27U_TextChanged(sender As Object, e As EventArgs) Handles TextBox27U.TextChanged
        Try
            Dim i As Integer = TextBox27U.SelectionStart
            If TextBox27U.Text.Contains(".") Then
                TextBox27U.Text = TextBox27U.Text.Replace(".", ",")
                TextBox27U.SelectionStart = i
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Picks the hint text from the current collapse state of Panel1 in SplitContainer3G, so the
    ''' tooltip follows that state each time the pointer rests on the button.
    ''' </summary>
    Private Sub Button12G_MouseHover(sender As Object, e As EventArgs) Handles Button12G.MouseHover
        Try
            If SplitContainer3G.Panel1Collapsed = False Then
                ToolTip1.SetToolTip(Button12G, "Развернуть изображение!")
            Else
                ToolTip1.SetToolTip(Button12G, "Свернуть изображение!")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides Label45, Label36, TextBox6G and TextBox1G as a group. Hidden boxes keep their
    ''' text.
    ''' </summary>
    Private Sub CheckBox1G_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1G.CheckedChanged
        Try
            If CheckBox1G.Checked = True Then
                Label45.Visible = True
                Label36.Visible = True
                TextBox6G.Visible = True
                TextBox1G.Visible = True
            Else
                Label45.Visible = False
                Label36.Visible = False
                TextBox6G.Visible = False
                TextBox1G.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works like CheckBox1G, but for Label37, Label33, TextBox8G and TextBox2G.
    ''' </summary>
    Private Sub CheckBox3G_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3G.CheckedChanged
        Try
            If CheckBox3G.Checked = True Then
                Label37.Visible = True
                Label33.Visible = True
                TextBox8G.Visible = True
                TextBox2G.Visible = True
            Else
                Label37.Visible = False
                Label33.Visible = False
                TextBox8G.Visible = False
                TextBox2G.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox1G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1G.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox1G_TextChanged(sender As Object, e As EventArgs) Handles TextBox1G.TextChanged
        Try
            Dim i As Integer = TextBox1G.SelectionStart
            If TextBox1G.Text.Contains(".") Then
                TextBox1G.Text = TextBox1G.Text.Replace(".", ",")
                TextBox1G.SelectionStart = i
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox2G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2G.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox2G_TextChanged(sender As Object, e As EventArgs) Handles TextBox2G.TextChanged
        Try
            Dim i As Integer = TextBox2G.SelectionStart
            If TextBox2G.Text.Contains(".") Then
                TextBox2G.Text = TextBox2G.Text.Replace(".", ",")
                TextBox2G.SelectionStart = i
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox6G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6G.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox6G_TextChanged(sender As Object, e As EventArgs) Handles TextBox6G.TextChanged
        Try
            Dim i As Integer = TextBox6G.SelectionStart
            If TextBox6G.Text.Contains(".") Then
                TextBox6G.Text = TextBox6G.Text.Replace(".", ",")
                TextBox6G.SelectionStart = i
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox7G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7G.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox7G_TextChanged(sender As Object, e As EventArgs) Handles TextBox7G.TextChanged
        Try
            Dim i As Integer = TextBox7G.SelectionStart
            If TextBox7G.Text.Contains(".") Then
                TextBox7G.Text = TextBox7G.Text.Replace(".", ",")
                TextBox7G.SelectionStart = i
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox8G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8G.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox8G_TextChanged(sender As Object, e As EventArgs) Handles TextBox8G.TextChanged
        Try
            Dim i As Integer = TextBox8G.SelectionStart
            If TextBox8G.Text.Contains(".") Then
                TextBox8G.Text = TextBox8G.Text.Replace(".", ",")
                TextBox8G.SelectionStart = i
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Has no comma or period branch, so this box takes whole numbers only and needs no
    ''' period-to-comma TextChanged handler. TextBox11G below follows the same rule.
    ''' </summary>
    Private Sub TextBox4g_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox11g_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox5g_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5G.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox5g_TextChanged(sender As Object, e As EventArgs) Handles TextBox5G.TextChanged
        Try
            Dim i As Integer = TextBox5G.SelectionStart
            If TextBox5G.Text.Contains(".") Then
                TextBox5G.Text = TextBox5G.Text.Replace(".", ",")
                TextBox5G.SelectionStart = i
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' EditingControlShowing fires each time a cell enters edit mode, and the grid reuses its
    ''' editing control between cells.
    ''' </summary>
    Public Sub editStart2G(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView2G.EditingControlShowing
        Try

            ' An empty grid has no current cell, so the check also avoids reading CurrentCell when
            ' there are no rows.
            If DataGridView2G.RowCount > 0 Then
                Dim cell As DataGridViewCell = DataGridView2G.CurrentCell
                If cell.ColumnIndex = 4 Then
                    ' Removing before adding keeps exactly one subscription on the reused control.
                    ' Without the removal, CellEditing2g would run once more per keystroke for
                    ' each earlier edit. RemoveHandler does nothing if the handler was never
                    ' attached.
                    RemoveHandler DataGridView2G.EditingControl.TextChanged, AddressOf CellEditing2g
                    AddHandler DataGridView2G.EditingControl.TextChanged, AddressOf CellEditing2g
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Public Sub CellEditing2g(sender As Object, e As EventArgs)
        Try
            ' The handler stays attached to the shared editing control after editing moves to
            ' another column, so the column is checked again on each text change.
            Dim cell As DataGridViewCell = DataGridView2G.CurrentCell
            If cell.ColumnIndex = 4 Then 'разрешаем ввод только цифр и запятых)
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)

                ' Matches any character other than an ASCII digit or a comma. Unlike the text
                ' boxes, a period typed here is removed rather than turned into a comma.
                Dim pattern = "[^0-9,]"
                If Regex.IsMatch(tb.Text, pattern) Then
                    Dim pos = tb.SelectionStart
                    ' Counts only the characters removed before the caret. Example: text "12a3"
                    ' with the caret at 3 gives removed = 1, the text becomes "123" and the caret
                    ' goes to 2, which is still just after the "2".
                    Dim removed As Integer = Regex.Matches(tb.Text.Substring(0, pos), pattern).Count
                    ' This assignment raises TextChanged again, and the second pass finds no match
                    ' and leaves the text alone.
                    tb.Text = Regex.Replace(tb.Text, pattern, "")    'если введено не то, удаляем наше не то
                    ' Moves the caret back by the number of characters removed before it.
                    tb.SelectionStart = pos - removed
                    ' x and y are half the form's width and height. The division gives a Double,
                    ' which is rounded when it is stored in an Integer.
                    Dim x As New Integer, y As New Integer
                    y = Me.Height / 2
                    x = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, x, y, 3000)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the pipe's two sizes from the catalog row whose displayed name matches the combo text,
    ''' then recalculates the area.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        Try
            ' Both boxes are reset first, so a name with no catalog match leaves them at "0"
            ' instead of the previous pipe's values. Each assignment also raises TextChanged,
            ' which calls RPLOSHAD.
            TextBox11.Text = "0"
            TextBox12.Text = "0"
            For i = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3) = "Труба" Then
                    ' The displayed name is Item(1) and Item(9) joined with a space, built the
                    ' same way as the combo items, so only an exact text match is accepted. Exit
                    ' For keeps the first matching row.
                    If ComboBox9.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                        ' Item(7) holds two values joined with "^". The first goes to TextBox11
                        ' and the second to TextBox12. Without a "^", mass(1) throws, the catch
                        ' ends the handler, and the call at 318 is skipped.
                        Dim mass() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(7).ToString.Split("^")
                        TextBox11.Text = mass(0)
                        TextBox12.Text = mass(1)
                        Exit For
                    End If
                End If
            Next
            RPLOSHAD()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds a pipe row to DataGridView3G with a count of "1" and recalculates the area.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        Try
            If DataGridView3G.RowCount = 0 Then
                ' The first row is created directly, and only this row gets its combo list filled
                ' from the catalog rows of type "Труба".
                DataGridView3G.RowCount = 1
                Dim combo1 As DataGridViewComboBoxCell = DirectCast(DataGridView3G.Item(1, 0), DataGridViewComboBoxCell)
                For i = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                    If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3) = "Труба" Then
                        combo1.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9))
                    End If
                Next
                DataGridView3G.Item(0, 0).Value = "1"
            Else
                ' Later rows are copies of row 0, so whatever row is first at the time acts as the
                ' template. If every row has been deleted, the first branch rebuilds the list.
                DataGridView3G.Rows.AddCopy(0)
                DataGridView3G.Item(0, DataGridView3G.RowCount - 1).Value = "1"
            End If
            RPLOSHAD()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clearing CurrentCell ends editing of the combo cell at once, so its value is committed and
    ''' CellValueChanged fires as soon as a pipe is picked rather than when the user leaves the
    ''' cell. colum limits this to the column last pressed with the mouse.
    ''' </summary>
    Private Sub DataGridView3g_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView3G.CurrentCellDirtyStateChanged
        Try
            If colum = 1 AndAlso DataGridView3G.CurrentCell IsNot Nothing AndAlso DataGridView3G.CurrentCell.ColumnIndex = 1 Then
                DataGridView3G.ClearSelection()
                DataGridView3G.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView3g_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3G.CellMouseDown
        Try

            ' Saves the pressed cell's position for CurrentCellDirtyStateChanged, which runs later
            ' in the same interaction.
            rr = e.RowIndex
            colum = e.ColumnIndex
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Header clicks have RowIndex -1, so the indexer and RemoveAt throw, and the catch ignores
    ''' them.
    ''' </summary>
    Private Sub DataGridView3g_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3G.CellClick
        Try
            If e.ColumnIndex = 1 Then
                DataGridView3G.CurrentCell = DataGridView3G(e.ColumnIndex, e.RowIndex)
                If DataGridView3G.CurrentCell.IsInEditMode = False Then
                    ' Together with the F4 keystroke sent next, this opens the combo's drop-down
                    ' list with a single click instead of needing one click to select and another
                    ' to open.
                    DataGridView3G.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If

            End If

            ' A click in column 4 deletes its row, and the area is recalculated without that pipe.
            If e.ColumnIndex = 4 Then
                DataGridView3G.Rows.RemoveAt(e.RowIndex)
                RPLOSHAD()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After a pipe name is committed in column 1, the handler copies its two catalog sizes into
    ''' columns 2 and 3. A change in any column triggers a recalculation.
    ''' </summary>
    Private Sub DataGridView3g_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3G.CellValueChanged
        Try
            If e.ColumnIndex = 1 Then
                For i = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                    If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3) = "Труба" Then
                        If DataGridView3G.Item(1, e.RowIndex).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                            Dim mass() As String = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(7).ToString.Split("^")
                            ' Each of these writes raises CellValueChanged again for columns 2 and
                            ' 3. Those calls skip the lookup and only recalculate.
                            DataGridView3G.Item(2, e.RowIndex).Value = mass(0)
                            DataGridView3G.Item(3, e.RowIndex).Value = mass(1)
                            Exit For
                        End If
                    End If
                Next
            End If
            RPLOSHAD()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the result or an error into GroupBox8's caption. Example: outer size 110 and wall 5
    ''' give pl = π·(100/2000)² ≈ 0.007854. Two pipes of size 40 give miin = π·(40/2000)²·2 ≈
    ''' 0.002513, so the caption shows 0.005 m².
    ''' </summary>
    Private Sub RPLOSHAD()
        Try
            ' For strings, a comparison with Nothing treats it as the empty string, so an empty
            ' combo text resets the caption and stops here.
            If ComboBox9.Text = Nothing Then GroupBox8.Text = "Расчет забутовки футляра:" : Exit Sub
            Dim pl As Double = 0
            ' The text is converted to Double by late binding under the current culture. Empty or
            ' non-numeric text throws and ends in the catch. A wall exactly half the outer size
            ' passes and gives zero area.
            If 2 * TextBox12.Text > TextBox11.Text Then GroupBox8.Text = "Параметры введены неверно!" : Exit Sub
            ' The inner size is the outer size minus two walls. Dividing by 2000 halves it and
            ' scales it by 1000, so millimetre inputs give a radius in metres.
            pl = Math.PI * ((TextBox11.Text - 2 * TextBox12.Text) / 2000) ^ 2
            Dim miin As Double = 0
            For j = 0 To DataGridView3G.RowCount - 1
                ' Rows missing a count in column 0 or a size in column 2 are skipped. With And,
                ' all four comparisons are evaluated, and a Nothing value compares equal to "".
                If DataGridView3G.Item(0, j).Value <> "" And DataGridView3G.Item(0, j).Value <> Nothing And DataGridView3G.Item(2, j).Value <> "" And DataGridView3G.Item(2, j).Value <> Nothing Then
                    ' Column 0 works as a multiplier, so one row can stand for several identical
                    ' pipes.
                    miin += Math.PI * (DataGridView3G.Item(2, j).Value / 2000) ^ 2 * DataGridView3G.Item(0, j).Value
                End If
            Next
            ' The comparison is strict, so pipes that fill the section exactly or more than fill
            ' it show the message below.
            If pl > miin Then
                GroupBox8.Text = "Площадь забутовки = " + Format(pl - miin, "0.000") + " м²"
            Else
                GroupBox8.Text = "Площадь забутовки меньше 0!"
            End If
        Catch ex As Exception
            ' Any conversion or grid-access failure anywhere in the calculation shows this same
            ' message.
            GroupBox8.Text = "Параметры введены неверно!" : Exit Sub
        End Try
    End Sub

    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox11_TextChanged(sender As Object, e As EventArgs) Handles TextBox11.TextChanged
        Try
            Dim i As Integer = TextBox11.SelectionStart
            If TextBox11.Text.Contains(".") Then
                TextBox11.Text = TextBox11.Text.Replace(".", ",")
                TextBox11.SelectionStart = i
            End If
            ' Recalculates on every change, including the changes ComboBox9 makes when a pipe is
            ' chosen.
            RPLOSHAD()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox12_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox12.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> vbBack Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs) Handles TextBox12.TextChanged
        Try
            Dim i As Integer = TextBox12.SelectionStart
            If TextBox12.Text.Contains(".") Then
                TextBox12.Text = TextBox12.Text.Replace(".", ",")
                TextBox12.SelectionStart = i
            End If
            RPLOSHAD()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Filters columns 0 and 2 (count and size), with the same remove-then-add subscription as
    ''' editStart2G.
    ''' </summary>
    Public Sub editStart3G(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView3G.EditingControlShowing
        Try

            If DataGridView3G.RowCount > 0 Then
                Dim cell As DataGridViewCell = DataGridView3G.CurrentCell
                If cell.ColumnIndex = 0 Or cell.ColumnIndex = 2 Then
                    RemoveHandler DataGridView3G.EditingControl.TextChanged, AddressOf CellEditing3g
                    AddHandler DataGridView3G.EditingControl.TextChanged, AddressOf CellEditing3g
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Public Sub CellEditing3g(sender As Object, e As EventArgs)
        Try
            Dim cell As DataGridViewCell = DataGridView3G.CurrentCell
            If cell.ColumnIndex = 0 Or cell.ColumnIndex = 2 Then 'разрешаем ввод только цифр и запятых)
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)

                Dim pattern = "[^0-9,]"
                If Regex.IsMatch(tb.Text, pattern) Then
                    Dim pos = tb.SelectionStart
                    ' Example: text "3x" with the caret at 2 gives removed = 1, so the text
                    ' becomes "3" and the caret goes to 1, the end of the text.
                    Dim removed As Integer = Regex.Matches(tb.Text.Substring(0, pos), pattern).Count
                    tb.Text = Regex.Replace(tb.Text, pattern, "")    'если введено не то, удаляем наше не то
                    tb.SelectionStart = pos - removed
                    Dim x As New Integer, y As New Integer
                    y = Me.Height / 2
                    x = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, x, y, 3000)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Routes edits in columns 3 and 7 of DataGridView100 to CellEditing100. Removing before adding
    ''' again keeps a single subscription on the reused editing control.
    ''' </summary>
    Public Sub editStart100(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView100.EditingControlShowing
        Try

            If DataGridView100.RowCount > 0 Then
                Dim cell As DataGridViewCell = DataGridView100.CurrentCell
                If cell.ColumnIndex = 3 Or cell.ColumnIndex = 7 Then
                    RemoveHandler DataGridView100.EditingControl.TextChanged, AddressOf CellEditing100
                    AddHandler DataGridView100.EditingControl.TextChanged, AddressOf CellEditing100
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub


End Class
