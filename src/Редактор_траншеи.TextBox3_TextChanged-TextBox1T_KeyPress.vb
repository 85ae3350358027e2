' Handles input for the trench editor form. Most numeric text boxes are filtered on key press to
' digits and backspace, and all but TextBox4 and TextBox6 also accept comma or period; their
' TextChanged handlers turn any period into a comma, so comma is the only decimal separator left
' in the text. TextBox3 does more: after the same conversion it keeps one grid row in
' DataGridView1, marked by the tooltip "Остаток" on column 1, in step with the ComboBox8 choice,
' and fills columns 6 and 9 of that row from the matching row of the Каталог_для_КЛ table held by
' Кабель_основная. It then calls PLOSHAD and, while MOZHNOIZM is 1, copies ComboBox3's index and
' the texts of TextBox1 to TextBox3 into Baza at the row chosen by ComboBox2. Enter in TextBox4,
' TextBox5 or TextBox6 clicks Button7, Button8 or Button9.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every change to TextBox3, including the change made by its own period replacement.
    ''' When a period is typed, the whole handler first runs nested inside that assignment and then
    ''' the outer call continues, so the grid update, PLOSHAD and the Baza write all happen twice
    ''' for that keystroke.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox3.TextChanged
        Try
            'если написали точку, заменяем её запятой
            Dim choords As Integer = TextBox3.SelectionStart
            If TextBox3.Text.Contains(".") Then
                TextBox3.Text = TextBox3.Text.Replace(".", ",")
                TextBox3.SelectionStart = choords
            End If
        Catch ex As Exception

        End Try
        ' Without a ComboBox2 choice nothing below runs, so there is no grid update, no PLOSHAD
        ' call and no Baza write; the period conversion above has already taken place by then.
        If ComboBox2.Text = "" Then Exit Sub
        ' The grid is touched only when ComboBox8 has a selected item; the row it manages shows
        ' that item's text in column 1.
        If ComboBox8.SelectedItem <> Nothing Then
            ' An empty grid gets the marked row created directly; otherwise the existing rows are
            ' searched for the marker first.
            If DataGridView1.RowCount = 0 Then
                DataGridView1.Rows.Add()
                ' Column 0 holds the 1-based row number as text: after Add on an empty grid
                ' RowCount is 1, so the new row shows "1".
                DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox8.Text
                ' This tooltip is the marker the else branch looks for, so it can reuse this row
                ' instead of appending another on later changes.
                DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = "Остаток"
                ' Any exception during the catalog search abandons it silently, which leaves
                ' columns 6 and 9 of the new row empty.
                Try
                    Dim key19 As Integer = 0
                    ' Linear scan of the catalog table: the combo text must equal catalog column 1
                    ' and column 9 joined by one space, and the first such row wins.
                    key19 = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                    For i = 0 To key19
                        If ComboBox8.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then

                            ' Catalog column 12 is split at "^": the part before the first caret
                            ' goes to grid column 6 and the whole string to column 9, so "A^B^C"
                            ' gives "A" and "A^B^C". Split always yields at least one element, so
                            ' a value with no caret is copied whole to both columns.
                            Dim buf As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString.Split(New Char() {"^"c})
                            If buf.Length > 0 Then
                                DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = buf(0)
                            End If
                            DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' Columns 3, 4 and 5 are locked for this row, with the unit fixed to "кв.м" and
                ' column 5 blanked, so the user cannot change them here.
                DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "кв.м"

                Try
                    ' The two per-piece unit options are removed from this cell's drop-down list;
                    ' if the cell is not a combo box cell, the cast throws and the removal is
                    ' skipped.
                    Dim cb = DirectCast(DataGridView1.Item(4, DataGridView1.RowCount - 1), DataGridViewComboBoxCell)
                    cb.Items.Remove("шт./п.м.")
                    cb.Items.Remove("шт./через")
                Catch ex As Exception

                End Try

                DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = ""
                DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                ' Column 8 also carries "Остаток", alongside the tooltip marker on column 1.
                DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Остаток"

                ' Only a newly added row is tinted, on columns 0 to 6; a reused row in the else
                ' branch keeps whatever color it already has.
                Try
                    'задаем цвет ячеек
                    DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = _
                        Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = _
                        Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = _
                        Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = _
                        Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = _
                        Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = _
                        Color.FromArgb(192, 255, 192)
                    DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = _
                        Color.FromArgb(192, 255, 192)
                Catch ex As Exception

                End Try
                Try
                    ' PLOSHAD is called here and again after the branches, so adding a row runs it
                    ' twice; any exception from either call is swallowed.
                    PLOSHAD()
                Catch ex As Exception

                End Try
            Else

                ' The loop bound is fixed when the loop starts, so a row appended on the last pass
                ' is not visited and the loop ends right after it.
                For i = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Item(1, i).ToolTipText = "Остаток" Then

                        ' The marked row is updated in place with the new ComboBox8 text, so
                        ' repeated changes reuse one row rather than adding more; its number in
                        ' column 0 is left as it was.
                        DataGridView1.Item(1, i).Value = ComboBox8.Text
                        DataGridView1.Item(1, i).ToolTipText = "Остаток"
                        Try
                            Dim key23 As Integer = 0
                            key23 = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                            For j = 0 To key23
                                ' Same first-match rule as for a new row, with results written to
                                ' row i; the inner counter j leaves i intact for the outer loop.
                                If ComboBox8.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(9) Then

                                    Dim buf As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(12).ToString.Split(New Char() {"^"c})
                                    If buf.Length > 0 Then
                                        DataGridView1.Item(6, i).Value = buf(0)
                                    End If
                                    DataGridView1.Item(9, i).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(12).ToString
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        ' Unlike a new row, the reused row keeps its drop-down list as is, is not
                        ' recolored and gets no PLOSHAD call here; the call after the branches
                        ' covers it.
                        DataGridView1.Item(3, i).ReadOnly = True
                        DataGridView1.Item(4, i).Value = "кв.м"
                        DataGridView1.Item(4, i).ReadOnly = True
                        DataGridView1.Item(5, i).Value = ""
                        DataGridView1.Item(5, i).ReadOnly = True
                        DataGridView1.Item(8, i).Value = "Остаток"

                        ' Stopping here means only the first marked row found is updated.
                        Exit For
                    ElseIf i = DataGridView1.RowCount - 1 Then
                        ' Reached only on the last row when no row so far carried the marker,
                        ' because a marked last row takes the branch above. With 3 unmarked rows,
                        ' the appended row gets number "4".
                        DataGridView1.Rows.Add()
                        DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                        DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox8.Text
                        DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = "Остаток"

                        Try
                            Dim key25 As Integer = 0
                            key25 = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                            For j = 0 To key25
                                ' Same catalog match, this time writing to columns 6 and 9 of the
                                ' just-appended row at RowCount - 1.
                                If ComboBox8.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(9) Then

                                    Dim buf As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(12).ToString.Split(New Char() {"^"c})
                                    If buf.Length > 0 Then
                                        DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = buf(0)
                                    End If
                                    DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(12).ToString
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        ' The appended row gets the same fixed unit, blank column 5 and locks as a
                        ' row added to an empty grid.
                        DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                        DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "кв.м"

                        Try
                            Dim cb = DirectCast(DataGridView1.Item(4, DataGridView1.RowCount - 1), DataGridViewComboBoxCell)
                            cb.Items.Remove("шт./п.м.")
                            cb.Items.Remove("шт./через")
                        Catch ex As Exception

                        End Try

                        DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                        DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = ""
                        DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                        DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Остаток"
                        ' Tinting matches the case of a row added to an empty grid.
                        Try
                            'задаем цвет ячеек
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = _
                                Color.FromArgb(192, 255, 192)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = _
                                Color.FromArgb(192, 255, 192)
                            DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = _
                                Color.FromArgb(192, 255, 192)
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = _
                                Color.FromArgb(192, 255, 192)
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = _
                                Color.FromArgb(192, 255, 192)
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = _
                                Color.FromArgb(192, 255, 192)
                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = _
                                Color.FromArgb(192, 255, 192)
                        Catch ex As Exception

                        End Try
                        Try
                            PLOSHAD()
                        Catch ex As Exception

                        End Try
                    End If

                Next
            End If
        End If
        Try
            ' Reached on every change that passes the ComboBox2 check, whether or not ComboBox8
            ' has a selection, so edits to TextBox3 alone also call PLOSHAD.
            PLOSHAD()
        Catch ex As Exception

        End Try
        Try
            ' Baza is written only while MOZHNOIZM is 1. The row is ComboBox2's selected index,
            ' and columns 1 to 4 receive ComboBox3's index as text followed by the texts of
            ' TextBox1, TextBox2 and TextBox3; with no ComboBox3 selection, column 1 gets "-1". An
            ' index outside Baza's bounds throws, and the write is skipped silently.
            If MOZHNOIZM = 1 Then
                Baza(ComboBox2.SelectedIndex, 1) = CStr(ComboBox3.SelectedIndex)
                Baza(ComboBox2.SelectedIndex, 2) = TextBox1.Text
                Baza(ComboBox2.SelectedIndex, 3) = TextBox2.Text
                Baza(ComboBox2.SelectedIndex, 4) = TextBox3.Text
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Only digits and backspace (character code 8) reach TextBox4; every other typed character,
    ''' comma and period included, is dropped by marking the event handled. Text set by code or
    ''' pasted from the context menu is not checked here.
    ''' </summary>
    Private Sub TextBox4_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Digits, comma, period and backspace pass. The filter judges single characters only, so input
    ''' such as "1,2,3" or ",," is not rejected here.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "," And e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same period-to-comma conversion as TextBox3, without any further work. Setting Text raises
    ''' this event again, and the nested call finds no period and does nothing.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox5.TextChanged
        Try
            'если написали точку, заменяем её запятой
            Dim choords As Integer = TextBox5.SelectionStart
            If TextBox5.Text.Contains(".") Then
                TextBox5.Text = TextBox5.Text.Replace(".", ",")
                TextBox5.SelectionStart = choords
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same digit-only filter as TextBox4, so no decimal separator can be typed into TextBox6.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decimal filter; the TextChanged handler below turns any typed period into a comma.
    ''' </summary>
    Private Sub TextBox7_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox7.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "," And e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Because the replacement changes no length, the restored caret keeps the typing position:
    ''' "0.75" with the caret at 2 becomes "0,75" with the caret at 2.
    ''' </summary>
    Private Sub TextBox7_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox7.TextChanged
        Try
            'если написали точку, заменяем её запятой
            Dim choords As Integer = TextBox7.SelectionStart
            If TextBox7.Text.Contains(".") Then
                TextBox7.Text = TextBox7.Text.Replace(".", ",")
                TextBox7.SelectionStart = choords
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter acts as a click on Button7. PerformClick runs the click handler at once, so any
    ''' exception it raises ends up in this catch and is discarded.
    ''' </summary>
    Private Sub TextBox4_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox4.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button7.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter in TextBox5 clicks Button8, with errors from the click handler discarded the same way.
    ''' </summary>
    Private Sub TextBox5_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button8.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter in TextBox6 clicks Button9, with the same discarding of errors.
    ''' </summary>
    Private Sub TextBox6_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox6.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Button9.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox4M to TextBox8M each pair this decimal filter with a period-to-comma TextChanged
    ''' handler, as TextBox8 to TextBox10 do.
    ''' </summary>
    Private Sub TextBox4M_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4M.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "," And e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Period-to-comma conversion for TextBox4M, with the caret restored to its saved index.
    ''' </summary>
    Private Sub TextBox4M_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox4M.TextChanged
        Try
            'если написали точку, заменяем её запятой
            Dim choords As Integer = TextBox4M.SelectionStart
            If TextBox4M.Text.Contains(".") Then
                TextBox4M.Text = TextBox4M.Text.Replace(".", ",")
                TextBox4M.SelectionStart = choords
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox5M_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5M.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "," And e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same conversion for TextBox5M; the nested TextChanged raised by the assignment finds no
    ''' period.
    ''' </summary>
    Private Sub TextBox5M_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox5M.TextChanged
        Try
            'если написали точку, заменяем её запятой
            Dim choords As Integer = TextBox5M.SelectionStart
            If TextBox5M.Text.Contains(".") Then
                TextBox5M.Text = TextBox5M.Text.Replace(".", ",")
                TextBox5M.SelectionStart = choords
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox6M_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6M.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "," And e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same conversion for TextBox6M.
    ''' </summary>
    Private Sub TextBox6M_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox6M.TextChanged
        Try
            'если написали точку, заменяем её запятой
            Dim choords As Integer = TextBox6M.SelectionStart
            If TextBox6M.Text.Contains(".") Then
                TextBox6M.Text = TextBox6M.Text.Replace(".", ",")
                TextBox6M.SelectionStart = choords
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox7M_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox7M.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "," And e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same conversion for TextBox7M.
    ''' </summary>
    Private Sub TextBox7M_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox7M.TextChanged
        Try
            'если написали точку, заменяем её запятой
            Dim choords As Integer = TextBox7M.SelectionStart
            If TextBox7M.Text.Contains(".") Then
                TextBox7M.Text = TextBox7M.Text.Replace(".", ",")
                TextBox7M.SelectionStart = choords
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox8M_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox8M.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "," And e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Visual Basic names are case-insensitive, so TextBox8m in the Handles clause and TextBox8M in
    ''' the body name the same control.
    ''' </summary>
    Private Sub TextBox8m_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox8m.TextChanged
        Try
            'если написали точку, заменяем её запятой
            Dim choords As Integer = TextBox8M.SelectionStart
            If TextBox8M.Text.Contains(".") Then
                TextBox8M.Text = TextBox8M.Text.Replace(".", ",")
                TextBox8M.SelectionStart = choords
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox8_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox8.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "," And e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same conversion for TextBox8; a comma typed directly passes through unchanged.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox8.TextChanged
        Try
            'если написали точку, заменяем её запятой
            Dim choords As Integer = TextBox8.SelectionStart
            If TextBox8.Text.Contains(".") Then
                TextBox8.Text = TextBox8.Text.Replace(".", ",")
                TextBox8.SelectionStart = choords
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox9_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox9.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "," And e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same conversion for TextBox9.
    ''' </summary>
    Private Sub TextBox9_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox9.TextChanged
        Try
            'если написали точку, заменяем её запятой
            Dim choords As Integer = TextBox9.SelectionStart
            If TextBox9.Text.Contains(".") Then
                TextBox9.Text = TextBox9.Text.Replace(".", ",")
                TextBox9.SelectionStart = choords
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox10_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox10.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "," And e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same conversion for TextBox10.
    ''' </summary>
    Private Sub TextBox10_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox10.TextChanged
        Try
            'если написали точку, заменяем её запятой
            Dim choords As Integer = TextBox10.SelectionStart
            If TextBox10.Text.Contains(".") Then
                TextBox10.Text = TextBox10.Text.Replace(".", ",")
                TextBox10.SelectionStart = choords
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same decimal filter as the other decimal boxes; it limits which characters are typed, not
    ''' their order or count.
    ''' </summary>
    Private Sub TextBox1T_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1T.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "," And e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub
End Class
