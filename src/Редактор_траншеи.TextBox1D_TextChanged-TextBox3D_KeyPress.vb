' Keeps the form's grid DataGridView1D and the array BazaD in step with three numeric text boxes.
' Editing TextBox1D or TextBox2D turns dots into commas. It then finds or creates the grid row
' marked with the tooltip "Остаток" and fills it from the catalog row named by ComboBox8D. After
' that, PLOSHADD recomputes, and the three texts plus ComboBox3D's index are copied into BazaD at
' the slot chosen in ComboBox2D. The two TextChanged handlers are line-for-line the same apart
' from the box they normalise, so a change to one must be made in the other as well.
Imports System.Xml.Serialization
Imports System.ComponentModel
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning Text inside this handler raises TextChanged again. The nested call sees no dot and
    ''' runs every later step with the comma text. The outer call then resumes and runs those steps
    ''' a second time, so one dot keystroke rebuilds the row and calls PLOSHADD twice.
    ''' </summary>
    Private Sub TextBox1D_TextChanged(sender As Object, e As EventArgs) Handles TextBox1D.TextChanged
        Try
            ' The caret is saved because assigning Text moves it. Putting it back at n keeps the
            ' user typing in place, since swapping "." for "," does not change the length: in
            ' "1.5" with the caret at 2, it stays at 2 in "1,5".
            Dim n As Integer = TextBox1D.SelectionStart
            If TextBox1D.Text.Contains(".") Then
                TextBox1D.Text = TextBox1D.Text.Replace(".", ",")
                TextBox1D.SelectionStart = n
            End If
        Catch ex As Exception

        End Try

        ' With nothing chosen in ComboBox2D there is no BazaD slot to write. The grid is also left
        ' alone, and only the separator swap above takes effect.
        If ComboBox2D.Text = "" Then

            Exit Sub
        End If
        ' Grid upkeep runs only when a cable is chosen in ComboBox8D. Its text is shown in column
        ' 1 and is also the key for the catalog lookup.
        If ComboBox8D.SelectedItem <> Nothing Then
            ' Empty grid: the marked row is created directly, and column 0 gets its number, "1".
            If DataGridView1D.RowCount = 0 Then
                DataGridView1D.Rows.Add()
                DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Value = CStr(DataGridView1D.RowCount)
                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Value = ComboBox8D.Text
                ' The tooltip "Остаток" on column 1 is the marker that later edits search for to
                ' find this row again, so it must stay set whenever the cell value is rewritten.
                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).ToolTipText = "Остаток"
                Try
                    ' Linear scan of Каталог_для_КЛ. A catalog row matches when its column 1 and
                    ' column 9, joined by one space, equal the combo text: "A" and "B" match "A
                    ' B". Only the first match is used. With no match, or if anything in the scan
                    ' throws, columns 6 and 9 keep whatever they held.
                    For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        If ComboBox8D.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9) Then

                            ' Column 12 holds "^"-separated text. For "a^b", grid column 6 gets
                            ' "a" and column 9 keeps the whole "a^b".
                            Dim posmax() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString.Split("^")
                            If posmax.Length > 0 Then
                                DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Value = posmax(0)
                            End If

                            DataGridView1D.Item(9, DataGridView1D.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString
                            Exit For
                        End If
                    Next

                Catch ex As Exception

                End Try
                ' The marked row's column 3 is locked so the user cannot edit it.
                DataGridView1D.Item(3, DataGridView1D.RowCount - 1).ReadOnly = True


                ' The unit is fixed to "кв.м". The two per-piece options are removed only from
                ' this cell's own item list, and then the cell is locked. The Try covers the
                ' implicit conversion to DataGridViewComboBoxCell, which throws if column 4 is not
                ' a combo cell; in that case the removal is skipped but the lock still follows.
                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Value = "кв.м"
                Try

                    Dim cb As DataGridViewComboBoxCell = DataGridView1D.Item(4, DataGridView1D.RowCount - 1)

                    cb.Items.Remove("шт./п.м.")
                    cb.Items.Remove("шт./через")

                Catch ex As Exception

                End Try
                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).ReadOnly = True


                ' Column 5 is blanked and locked, and column 8 gets the same "Остаток" tag as the
                ' tooltip.
                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Value = ""
                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).ReadOnly = True
                DataGridView1D.Item(8, DataGridView1D.RowCount - 1).Value = "Остаток"
                Try
                    ' A light green background on columns 0–6 marks this row on screen. It is
                    ' applied only when the row is created.
                    DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                Catch ex As Exception

                End Try
                Try
                    ' PLOSHADD recomputes once the row exists. Any failure is ignored, and it runs
                    ' again after the outer If.
                    PLOSHADD()
                Catch ex As Exception

                End Try
            Else
                ' Grid not empty: the rows are scanned top-down for the first one whose column-1
                ' tooltip is "Остаток", and that row is refreshed for the current cable.
                For i As Integer = 0 To DataGridView1D.RowCount - 1
                    If DataGridView1D.Item(1, i).ToolTipText = "Остаток" Then
                        DataGridView1D.Item(1, i).Value = ComboBox8D.Text
                        DataGridView1D.Item(1, i).ToolTipText = "Остаток"
                        Try
                            ' Same catalog lookup as for a new row, but the results are written
                            ' into row i.
                            For j As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If ComboBox8D.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(9) Then

                                    Dim posmax() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(12).ToString.Split("^")
                                    If posmax.Length > 0 Then
                                        DataGridView1D.Item(6, i).Value = posmax(0)
                                    End If

                                    DataGridView1D.Item(9, i).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(12).ToString
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                        ' Only values and locks are reapplied to an existing marked row. Its unit
                        ' list and green colouring stay as they were set when it was created.
                        DataGridView1D.Item(3, i).ReadOnly = True

                        DataGridView1D.Item(4, i).Value = "кв.м"
                        DataGridView1D.Item(4, i).ReadOnly = True

                        DataGridView1D.Item(5, i).Value = ""
                        DataGridView1D.Item(5, i).ReadOnly = True
                        DataGridView1D.Item(8, i).Value = "Остаток"
                        ' The scan stops at the first marked row, so if several rows carry the
                        ' marker, only the topmost is updated.
                        Exit For
                    End If

                    ' Reached when the last row was checked and was not marked: a new marked row
                    ' is appended with the same setup as the empty-grid case. The For bound was
                    ' fixed when the loop began, so after the append, Next takes i past it and the
                    ' new row is not visited.
                    If i = DataGridView1D.RowCount - 1 Then
                        DataGridView1D.Rows.Add()
                        ' The number is the new row count: with 3 existing rows, the appended row
                        ' gets "4".
                        DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Value = CStr(DataGridView1D.RowCount)
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Value = ComboBox8D.Text
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).ToolTipText = "Остаток"
                        Try
                            For j As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If ComboBox8D.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(9) Then

                                    Dim posmax() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(12).ToString.Split("^")
                                    If posmax.Length > 0 Then
                                        DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Value = posmax(0)
                                    End If

                                    DataGridView1D.Item(9, DataGridView1D.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(12).ToString
                                    Exit For
                                End If
                            Next

                        Catch ex As Exception

                        End Try
                        DataGridView1D.Item(3, DataGridView1D.RowCount - 1).ReadOnly = True


                        DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Value = "кв.м"
                        Try

                            Dim cb As DataGridViewComboBoxCell = DataGridView1D.Item(4, DataGridView1D.RowCount - 1)

                            cb.Items.Remove("шт./п.м.")
                            cb.Items.Remove("шт./через")

                        Catch ex As Exception

                        End Try
                        DataGridView1D.Item(4, DataGridView1D.RowCount - 1).ReadOnly = True


                        DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Value = ""
                        DataGridView1D.Item(5, DataGridView1D.RowCount - 1).ReadOnly = True
                        DataGridView1D.Item(8, DataGridView1D.RowCount - 1).Value = "Остаток"
                        Try
                            DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        Catch ex As Exception

                        End Try
                        Try
                            ' This PLOSHADD call is in addition to the one after the loop, so an
                            ' append triggers two recomputes.
                            PLOSHADD()
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
        End If

        ' The recompute also runs when no cable is chosen and the grid was not touched.
        Try
            PLOSHADD()
        Catch ex As Exception

        End Try
        Try
            ' BazaD is written only while MOZHNOIZMD equals 1. The row comes from
            ' ComboBox2D.SelectedIndex. Column 1 gets ComboBox3D's index as text, and columns 2–4
            ' get the three boxes, so each edit stores all three values. If ComboBox2D has text
            ' but no selection, the index is -1; any exception from that index is swallowed and
            ' nothing is stored.
            If MOZHNOIZMD = 1 Then
                BazaD(ComboBox2D.SelectedIndex, 1) = CStr(ComboBox3D.SelectedIndex)
                BazaD(ComboBox2D.SelectedIndex, 2) = TextBox1D.Text
                BazaD(ComboBox2D.SelectedIndex, 3) = TextBox2D.Text
                BazaD(ComboBox2D.SelectedIndex, 4) = TextBox3D.Text
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Only digits, comma, dot and Backspace get into TextBox2D. Any other key is marked handled
    ''' and never reaches the box. A typed dot is later turned into a comma by
    ''' TextBox2D_TextChanged.
    ''' </summary>
    Private Sub TextBox2D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2D.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same flow as TextBox1D_TextChanged, except that the dot swap applies to TextBox2D. It
    ''' rebuilds the same marked row and writes all three boxes to BazaD.
    ''' </summary>
    Private Sub TextBox2D_TextChanged(sender As Object, e As EventArgs) Handles TextBox2D.TextChanged
        Try
            ' Caret saved and restored around the swap, as in the TextBox1D handler. The nested
            ' TextChanged call again runs the later steps once more.
            Dim n As Integer = TextBox2D.SelectionStart
            If TextBox2D.Text.Contains(".") Then
                TextBox2D.Text = TextBox2D.Text.Replace(".", ",")
                TextBox2D.SelectionStart = n
            End If
        Catch ex As Exception

        End Try

        ' No ComboBox2D entry means no BazaD slot, so the handler stops after normalising.
        If ComboBox2D.Text = "" Then

            Exit Sub
        End If
        If ComboBox8D.SelectedItem <> Nothing Then
            ' Empty grid: build the marked row numbered "1". Tooltip, catalog fill, locks, unit
            ' pruning and green colouring all match the TextBox1D branch.
            If DataGridView1D.RowCount = 0 Then
                DataGridView1D.Rows.Add()
                DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Value = CStr(DataGridView1D.RowCount)
                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Value = ComboBox8D.Text
                DataGridView1D.Item(1, DataGridView1D.RowCount - 1).ToolTipText = "Остаток"
                Try
                    For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        ' Catalog key is column 1 plus a space plus column 9, and the first match
                        ' wins. Column 6 gets the text of column 12 before the first "^", and
                        ' column 9 gets all of column 12.
                        If ComboBox8D.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9) Then

                            Dim posmax() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString.Split("^")
                            If posmax.Length > 0 Then
                                DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Value = posmax(0)
                            End If

                            DataGridView1D.Item(9, DataGridView1D.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString
                            Exit For
                        End If
                    Next

                Catch ex As Exception

                End Try
                DataGridView1D.Item(3, DataGridView1D.RowCount - 1).ReadOnly = True


                ' Unit "кв.м" is fixed and locked, with the two per-piece options removed from
                ' this cell only.
                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Value = "кв.м"
                Try

                    Dim cb As DataGridViewComboBoxCell = DataGridView1D.Item(4, DataGridView1D.RowCount - 1)

                    cb.Items.Remove("шт./п.м.")
                    cb.Items.Remove("шт./через")

                Catch ex As Exception

                End Try
                DataGridView1D.Item(4, DataGridView1D.RowCount - 1).ReadOnly = True


                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Value = ""
                DataGridView1D.Item(5, DataGridView1D.RowCount - 1).ReadOnly = True
                DataGridView1D.Item(8, DataGridView1D.RowCount - 1).Value = "Остаток"
                Try
                    DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                Catch ex As Exception

                End Try
                Try
                    PLOSHADD()
                Catch ex As Exception

                End Try
            Else
                ' Refresh the first row whose column-1 tooltip is "Остаток", or append one after
                ' the last row if none is marked.
                For i As Integer = 0 To DataGridView1D.RowCount - 1
                    If DataGridView1D.Item(1, i).ToolTipText = "Остаток" Then
                        DataGridView1D.Item(1, i).Value = ComboBox8D.Text
                        DataGridView1D.Item(1, i).ToolTipText = "Остаток"
                        Try
                            For j As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If ComboBox8D.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(9) Then

                                    Dim posmax() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(12).ToString.Split("^")
                                    If posmax.Length > 0 Then
                                        DataGridView1D.Item(6, i).Value = posmax(0)
                                    End If

                                    DataGridView1D.Item(9, i).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(12).ToString
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                        ' Existing row: values and locks only, no recolouring or unit pruning.
                        DataGridView1D.Item(3, i).ReadOnly = True

                        DataGridView1D.Item(4, i).Value = "кв.м"
                        DataGridView1D.Item(4, i).ReadOnly = True

                        DataGridView1D.Item(5, i).Value = ""
                        DataGridView1D.Item(5, i).ReadOnly = True
                        DataGridView1D.Item(8, i).Value = "Остаток"
                        Exit For
                    End If

                    ' Append path. The loop bound was fixed at the start, so the new row ends the
                    ' loop.
                    If i = DataGridView1D.RowCount - 1 Then
                        DataGridView1D.Rows.Add()
                        DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Value = CStr(DataGridView1D.RowCount)
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Value = ComboBox8D.Text
                        DataGridView1D.Item(1, DataGridView1D.RowCount - 1).ToolTipText = "Остаток"
                        Try
                            For j As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If ComboBox8D.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(9) Then

                                    Dim posmax() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(12).ToString.Split("^")
                                    If posmax.Length > 0 Then
                                        DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Value = posmax(0)
                                    End If

                                    DataGridView1D.Item(9, DataGridView1D.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j)(12).ToString
                                    Exit For
                                End If
                            Next

                        Catch ex As Exception

                        End Try
                        DataGridView1D.Item(3, DataGridView1D.RowCount - 1).ReadOnly = True


                        DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Value = "кв.м"
                        Try

                            Dim cb As DataGridViewComboBoxCell = DataGridView1D.Item(4, DataGridView1D.RowCount - 1)

                            cb.Items.Remove("шт./п.м.")
                            cb.Items.Remove("шт./через")

                        Catch ex As Exception

                        End Try
                        DataGridView1D.Item(4, DataGridView1D.RowCount - 1).ReadOnly = True


                        DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Value = ""
                        DataGridView1D.Item(5, DataGridView1D.RowCount - 1).ReadOnly = True
                        DataGridView1D.Item(8, DataGridView1D.RowCount - 1).Value = "Остаток"
                        Try
                            DataGridView1D.Item(0, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(1, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(2, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(3, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(4, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(5, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                            DataGridView1D.Item(6, DataGridView1D.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        Catch ex As Exception

                        End Try
                        Try
                            PLOSHADD()
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
        End If

        ' Recompute on every edit that gets past the ComboBox2D check.
        Try
            PLOSHADD()
        Catch ex As Exception

        End Try
        Try
            ' Same BazaD write as in TextBox1D_TextChanged. Editing either box stores TextBox1D,
            ' TextBox2D and TextBox3D together, so BazaD always gets their current texts.
            If MOZHNOIZMD = 1 Then
                BazaD(ComboBox2D.SelectedIndex, 1) = CStr(ComboBox3D.SelectedIndex)
                BazaD(ComboBox2D.SelectedIndex, 2) = TextBox1D.Text
                BazaD(ComboBox2D.SelectedIndex, 3) = TextBox2D.Text
                BazaD(ComboBox2D.SelectedIndex, 4) = TextBox3D.Text
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Same key filter as TextBox2D: digits, comma, dot and Backspace pass, and every other key is
    ''' dropped.
    ''' </summary>
    Private Sub TextBox3D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3D.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

End Class
