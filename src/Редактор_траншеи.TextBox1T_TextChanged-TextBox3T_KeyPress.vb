' Keeps a trench editor's inputs and its work grid in step as the user types. The TextChanged
' handlers turn periods into commas. When ComboBox2T has text and ComboBox8T has a selection, they
' then find or add a DataGridView1T row tagged by the tooltip "Остаток" on column 1. That row is
' filled from the Каталог_для_КЛ table of TELREVAN.Кабель_основная.Database1DataSet1 by matching
' ComboBox8T's text. Each handler then calls PLOSHADT and, while MOZHNOIZMT is 1, copies
' ComboBox3T's index and the three text boxes into the BazaT entry chosen by
' ComboBox2T.SelectedIndex. The KeyPress handlers limit typing in TextBox2T and TextBox3T to
' digits, comma, period and backspace.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every change to TextBox1T, including the change it makes itself. Assigning Text a
    ''' different value raises TextChanged again, so typing a period runs this handler nested inside
    ''' itself, and the inner pass sees the comma version. Most steps sit in their own empty Catch
    ''' blocks, so a failure there skips only that step and the later ones still run.
    ''' </summary>
    Private Sub TextBox1T_TextChanged(sender As Object, e As EventArgs) Handles TextBox1T.TextChanged


        Try
            ' The caret index is saved because assigning Text moves the caret. Since "." and ","
            ' are one character each, the saved index still points at the same place: typing "12."
            ' leaves the caret at 3, after the new comma.
            Dim tsp As Integer = TextBox1T.SelectionStart
            If TextBox1T.Text.Contains(".") = True Then
                TextBox1T.Text = TextBox1T.Text.Replace(".", ",")
                TextBox1T.SelectionStart = tsp
            End If


        Catch ex As Exception

        End Try


        ' With no item chosen in ComboBox2T nothing below runs, including PLOSHADT and the BazaT
        ' write, whose row index comes from that combo.
        If ComboBox2T.Text = "" Then
            Exit Sub
        End If


        ' The grid is touched only while ComboBox8T has a selected item; its text is the key
        ' looked up in the catalogue below.
        If ComboBox8T.SelectedItem <> Nothing Then

            'проверка
            If DataGridView1T.RowCount = 0 Then

                ' Empty grid: append the first row. Column 0 gets the row count after Add, so this
                ' row is numbered "1". The tooltip on column 1 is the marker the Else branch
                ' searches for on later edits, so it updates this row instead of adding another.
                DataGridView1T.Rows.Add()
                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = (ComboBox8T.Text)
                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = "Остаток"

                Try
                    ' Linear search for the first catalogue row whose columns 1 and 9, joined by
                    ' one space, equal ComboBox8T.Text. For example, Item(1) "A" and Item(9) "B"
                    ' match the text "A B". Exit For keeps only the first match. If nothing
                    ' matches, columns 6 and 9 of the grid row stay unset.
                    For i As Integer = 0 To TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        If ComboBox8T.Text = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then

                            Dim mass() As String
                            ' Column 12 holds a "^"-separated value. The text before the first "^"
                            ' goes to grid column 6 and the whole string to column 9, so "p^q^r"
                            ' gives "p" and "p^q^r". With no "^" present, column 6 receives the
                            ' whole string too.
                            mass = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString.Split("^")

                            If mass.Length > 0 Then
                                DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = mass(0)
                            End If

                            DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' The tagged row gets a fixed unit "кв.м" and a blank quantity. Columns 3, 4 and 5
                ' are locked so the user cannot edit volume, unit or quantity on this row.
                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True 'объем
                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "кв.м" ' еи
                Try
                    ' Column 4 is treated as a combo-box cell, and the two per-piece units are
                    ' removed from this row's dropdown only. If the cell is of another type the
                    ' cast throws, and the Catch moves on with the unit value already set.
                    Dim cb As DataGridViewComboBoxCell = DataGridView1T.Item(4, DataGridView1T.RowCount - 1)
                    cb.Items.Remove("шт./п.м.")
                    cb.Items.Remove("шт./через")
                Catch ex As Exception

                End Try
                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True ' еи
                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = "" 'Количество
                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True ' Количество
                DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Остаток" ' Наименование работ

                Try

                    ' Columns 0 to 6 are tinted light green, RGB (192, 255, 192), to mark the
                    ' tagged row; columns 7 onward keep their default style.
                    DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                    DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                    DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                    DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                    DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                    DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                    DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                Catch ex As Exception

                End Try

                Try
                    ' Recalculates once the new row exists. On this path PLOSHADT runs here and
                    ' again after the outer If block.
                    PLOSHADT()
                Catch ex As Exception

                End Try

            Else

                ' Non-empty grid: scan for the first row whose column-1 tooltip is "Остаток". If
                ' one is found, it is refreshed in place. If the scan reaches the last row without
                ' one, a row is appended. The For bound is read once at the start, so the appended
                ' row is never visited and the loop ends right after.
                For i = 0 To DataGridView1T.RowCount - 1
                    If DataGridView1T.Item(1, i).ToolTipText = "Остаток" Then
                        ' An in-place refresh rewrites the name, catalogue columns, unit, quantity
                        ' and work name. It leaves the row number, colours and unit dropdown as
                        ' they are, and PLOSHADT runs only after the If block.
                        DataGridView1T.Item(1, i).Value = (ComboBox8T.Text)
                        DataGridView1T.Item(1, i).ToolTipText = "Остаток"

                        Try
                            For jj As Integer = 0 To TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If ComboBox8T.Text = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(jj).Item(1) + " " + TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(jj).Item(9) Then

                                    Dim mass() As String
                                    mass = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(jj).Item(12).ToString.Split("^")

                                    If mass.Length > 0 Then
                                        DataGridView1T.Item(6, i).Value = mass(0)
                                    End If

                                    DataGridView1T.Item(9, i).Value = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(jj).Item(12).ToString

                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        DataGridView1T.Item(3, i).ReadOnly = True
                        DataGridView1T.Item(4, i).Value = "кв.м"

                        DataGridView1T.Item(4, i).ReadOnly = True

                        DataGridView1T.Item(5, i).Value = ""
                        DataGridView1T.Item(5, i).ReadOnly = True

                        DataGridView1T.Item(8, i).Value = "Остаток"

                        ' Stopping at the first tagged row means that only it is refreshed if more
                        ' than one row carries the marker.
                        Exit For
                    ElseIf i = DataGridView1T.RowCount - 1 Then
                        ' Reached only when row i is the last row and has no tag. This repeats the
                        ' empty-grid set-up; column 0 gets the new row count, so with three
                        ' existing rows the new one is numbered "4".
                        DataGridView1T.Rows.Add()
                        DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = (ComboBox8T.Text)
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = "Остаток"

                        Try
                            For j As Integer = 0 To TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If ComboBox8T.Text = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(1) + " " + TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(9) Then

                                    Dim mass() As String
                                    mass = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(12).ToString.Split("^")

                                    If mass.Length > 0 Then
                                        DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = mass(0)
                                    End If

                                    DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(12).ToString

                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        ' Same locking, unit and dropdown trimming as for the first row, so every
                        ' appended tagged row looks alike.
                        DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True 'объем
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "кв.м" ' еи
                        Try
                            Dim cb As DataGridViewComboBoxCell = DataGridView1T.Item(4, DataGridView1T.RowCount - 1)
                            cb.Items.Remove("шт./п.м.")
                            cb.Items.Remove("шт./через")
                        Catch ex As Exception

                        End Try

                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True ' еи
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = "" 'Количество
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True ' Количество
                        DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Остаток" ' Наименование работ

                        Try
                            DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                            DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                            DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                        Catch ex As Exception

                        End Try

                        Try
                            ' On this path PLOSHADT also runs twice: here and after the If block.
                            PLOSHADT()
                        Catch ex As Exception

                        End Try
                    End If


                Next

            End If
        End If
        Try
            ' Runs on every path that gets past the ComboBox2T check, including when ComboBox8T
            ' has no selection and the grid was left unchanged.
            PLOSHADT()
        Catch ex As Exception

        End Try

        Try

            ' Stores the current inputs only while MOZHNOIZMT is 1. Column 1 takes ComboBox3T's
            ' index as a string, and columns 2 to 4 take the raw text of the three text boxes. If
            ' ComboBox2T has text but SelectedIndex is not a valid BazaT index, the Catch drops
            ' the whole write.
            If MOZHNOIZMT = 1 Then
                BazaT(ComboBox2T.SelectedIndex, 1) = CStr(ComboBox3T.SelectedIndex)
                BazaT(ComboBox2T.SelectedIndex, 2) = TextBox1T.Text
                BazaT(ComboBox2T.SelectedIndex, 3) = TextBox2T.Text
                BazaT(ComboBox2T.SelectedIndex, 4) = TextBox3T.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Filters typing in TextBox2T. Digits, comma and period pass, and so does ChrW(8), the
    ''' backspace character, so deleting still works. Any other character is swallowed by setting
    ''' Handled, so it never reaches the box.
    ''' </summary>
    Private Sub TextBox2T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2T.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then

            If Not e.KeyChar = ChrW(8) Then
                ' Запрещаем ввод букв с клавы 
                e.Handled = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same steps as TextBox1T_TextChanged, applied to TextBox2T: period-to-comma with the caret
    ''' kept, the ComboBox2T guard, the find-or-add of the "Остаток" row, PLOSHADT, and the BazaT
    ''' write. Both handlers write all three text boxes into BazaT, so an edit in either one also
    ''' stores the others' current text.
    ''' </summary>
    Private Sub TextBox2T_TextChanged(sender As Object, e As EventArgs) Handles TextBox2T.TextChanged


        Try
            ' The saved caret index is restored after the replace. The Text assignment re-raises
            ' TextChanged, so the rest of this handler also runs inside the nested call.
            Dim tsp As Integer = TextBox2T.SelectionStart
            If TextBox2T.Text.Contains(".") = True Then
                TextBox2T.Text = TextBox2T.Text.Replace(".", ",")
                TextBox2T.SelectionStart = tsp
            End If


        Catch ex As Exception

        End Try


        ' Without a ComboBox2T item there is no BazaT entry to write, so the handler stops before
        ' touching the grid.
        If ComboBox2T.Text = "" Then
            Exit Sub
        End If


        ' Grid work depends on ComboBox8T's selection, not on this box's value; the edit only
        ' triggers the refresh.
        If ComboBox8T.SelectedItem <> Nothing Then

            'проверка
            If DataGridView1T.RowCount = 0 Then

                ' First row of an empty grid, numbered "1" and tagged through its column-1 tooltip
                ' so later edits find it rather than appending.
                DataGridView1T.Rows.Add()
                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = (ComboBox8T.Text)
                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = "Остаток"

                Try
                    ' Catalogue lookup keyed on column 1, a space, then column 9, as in
                    ' TextBox1T_TextChanged; only the first match is used.
                    For i As Integer = 0 To TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        If ComboBox8T.Text = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then

                            Dim mass() As String
                            ' The part before the first "^" goes to column 6 and the full value to
                            ' column 9.
                            mass = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString.Split("^")

                            If mass.Length > 0 Then
                                DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = mass(0)
                            End If

                            DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(12).ToString
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True 'объем
                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "кв.м" ' еи
                Try
                    ' Trims the per-piece units from this row's unit dropdown; a non-combo cell
                    ' makes the cast throw, and the Catch skips the trimming.
                    Dim cb As DataGridViewComboBoxCell = DataGridView1T.Item(4, DataGridView1T.RowCount - 1)
                    cb.Items.Remove("шт./п.м.")
                    cb.Items.Remove("шт./через")
                Catch ex As Exception

                End Try

                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True ' еи
                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = "" 'Количество
                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True ' Количество
                DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Остаток" ' Наименование работ

                Try

                    ' Light green on columns 0 to 6 marks the tagged row.
                    DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                    DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                    DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                    DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                    DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                    DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                    DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                Catch ex As Exception

                End Try

                Try
                    PLOSHADT()
                Catch ex As Exception

                End Try

            Else

                ' Find-or-append over the existing rows. The For bound is fixed when the loop
                ' starts, so an appended row ends the scan instead of being revisited.
                For i = 0 To DataGridView1T.RowCount - 1
                    If DataGridView1T.Item(1, i).ToolTipText = "Остаток" Then
                        ' In-place refresh of the tagged row; its number, green tint and trimmed
                        ' dropdown are kept.
                        DataGridView1T.Item(1, i).Value = (ComboBox8T.Text)
                        DataGridView1T.Item(1, i).ToolTipText = "Остаток"

                        Try
                            For jj As Integer = 0 To TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If ComboBox8T.Text = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(jj).Item(1) + " " + TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(jj).Item(9) Then

                                    Dim mass() As String
                                    mass = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(jj).Item(12).ToString.Split("^")

                                    If mass.Length > 0 Then
                                        DataGridView1T.Item(6, i).Value = mass(0)
                                    End If

                                    DataGridView1T.Item(9, i).Value = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(jj).Item(12).ToString

                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        DataGridView1T.Item(3, i).ReadOnly = True
                        DataGridView1T.Item(4, i).Value = "кв.м"

                        DataGridView1T.Item(4, i).ReadOnly = True

                        DataGridView1T.Item(5, i).Value = ""
                        DataGridView1T.Item(5, i).ReadOnly = True

                        DataGridView1T.Item(8, i).Value = "Остаток"

                        Exit For
                    ElseIf i = DataGridView1T.RowCount - 1 Then
                        ' Only the last, untagged row leads here. The new row's number is the
                        ' count after Add.
                        DataGridView1T.Rows.Add()
                        DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = (ComboBox8T.Text)
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = "Остаток"

                        Try
                            For j As Integer = 0 To TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If ComboBox8T.Text = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(1) + " " + TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(9) Then

                                    Dim mass() As String
                                    ' Same "^" split as the other branches: first piece to column
                                    ' 6, whole value to column 9.
                                    mass = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(12).ToString.Split("^")

                                    If mass.Length > 0 Then
                                        DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = mass(0)
                                    End If

                                    DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = TELREVAN.Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(j).Item(12).ToString

                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True 'объем
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "кв.м" ' еи
                        Try
                            Dim cb As DataGridViewComboBoxCell = DataGridView1T.Item(4, DataGridView1T.RowCount - 1)
                            cb.Items.Remove("шт./п.м.")
                            cb.Items.Remove("шт./через")
                        Catch ex As Exception

                        End Try

                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True ' еи
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = "" 'Количество
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True ' Количество
                        DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Остаток" ' Наименование работ

                        Try
                            DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                            DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                            DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192) 'Зелёный
                        Catch ex As Exception

                        End Try

                        Try
                            PLOSHADT()
                        Catch ex As Exception

                        End Try
                    End If

                Next

            End If
        End If
        Try
            ' Recalculates after any grid change and also when ComboBox8T has no selection.
            PLOSHADT()
        Catch ex As Exception

        End Try

        Try

            ' Stores only when MOZHNOIZMT is 1. ComboBox3T's index and all three text boxes go to
            ' the BazaT entry for ComboBox2T's item, and an invalid index makes the Catch drop the
            ' write.
            If MOZHNOIZMT = 1 Then
                BazaT(ComboBox2T.SelectedIndex, 1) = CStr(ComboBox3T.SelectedIndex)
                BazaT(ComboBox2T.SelectedIndex, 2) = TextBox1T.Text
                BazaT(ComboBox2T.SelectedIndex, 3) = TextBox2T.Text
                BazaT(ComboBox2T.SelectedIndex, 4) = TextBox3T.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same filter for TextBox3T: digits, ",", "." and backspace (ChrW(8)) are let through, and
    ''' every other character is marked Handled and never reaches the box.
    ''' </summary>
    Private Sub TextBox3T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3T.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then

            If Not e.KeyChar = ChrW(8) Then
                ' Запрещаем ввод букв с клавы 
                e.Handled = True
            End If

        End If
    End Sub
End Class
