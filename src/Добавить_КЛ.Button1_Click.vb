' Adds the position chosen in this dialog as a new row to one of several grids on other forms,
' then closes the dialog. The shared field Varint picks the target grid and its column layout. The
' text in ComboBox3, or the row index NomPoz, picks the source row in the Кабель or Каталог_для_КЛ
' table of a dataset held by another form. TextBox5 supplies the quantity, ComboBox6 the unit, and
' ComboBox1 decides between the cable table and the catalogue. Varint and NomPoz must be set
' before the button is pressed, and each successful branch ends with a short toast and Me.Close.
Partial Public Class Добавить_КЛ
    Inherits Form

    ''' <summary>
    ''' Runs one branch per Varint value: 1, 2, 3, 4, 7, 10, 5, 6, 61, 8 and 80. The branches are
    ''' separate If blocks rather than ElseIf, but no branch changes Varint, so at most one runs per
    ''' click. Any other value fails every test, so nothing is added and the dialog stays open.
    ''' Every branch first requires a unit in ComboBox6 and refuses the click while it is empty.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Every exception in the handler ends up in this outer Catch and is dropped without a
        ' message. Work already done stays done: a row added before the failure remains in its
        ' grid, partly filled, and Me.Close is never reached, so the dialog stays open with the
        ' same selections.
        Try
            ' Varint 1 appends to DataGridView1 of Редактор_траншеи, and Varint 2 and 3 repeat
            ' these steps for DataGridView1T and DataGridView1D. In this layout column 0 holds the
            ' running number, 1 the chosen name, 2 or 3 the quantity, 4 the unit, 6 the first part
            ' of the extra data, 8 the source kind and 9 the full extra data string.
            If Varint = 1 Then 'Поиск отсыпки
                ' An empty unit means no position has been picked. The check runs before Rows.Add,
                ' so a refused click leaves the grid untouched and keeps the dialog open for
                ' another try.
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                Редактор_траншеи.DataGridView1.Rows.Add()
                Редактор_траншеи.DataGridView1.Item(0, Редактор_траншеи.DataGridView1.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView1.RowCount)

                Редактор_траншеи.DataGridView1.Item(1, Редактор_траншеи.DataGridView1.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView1.Item(1, Редактор_траншеи.DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView1.Item(6, Редактор_траншеи.DataGridView1.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' For catalogue entries whose column 3 is "Слой", the unit "м2" puts the quantity
                ' in column 2 and locks column 3 empty. Any other unit puts it in column 3 and
                ' locks column 2 empty. All other entries put the quantity in column 3 and lock
                ' neither. For cable products NomPoz is a row of the Кабель table, so they are
                ' not tested against the catalogue.
                If ComboBox1.SelectedItem <> "!Кабельная продукция" AndAlso Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(3) = "Слой" Then
                    ' Worked case: a "Слой" entry with TextBox5 "12" and unit "м2" gets "12" in
                    ' column 2 and an empty, read-only column 3. With unit "м3" it gets an empty,
                    ' read-only column 2 and "12" in column 3. Because the other cell is
                    ' read-only, the user cannot enter a second quantity in the same row.
                    If ComboBox6.Text = "м2" Then
                        Редактор_траншеи.DataGridView1.Item(2, Редактор_траншеи.DataGridView1.RowCount - 1).Value = TextBox5.Text
                        Редактор_траншеи.DataGridView1.Item(3, Редактор_траншеи.DataGridView1.RowCount - 1).Value = ""
                        Редактор_траншеи.DataGridView1.Item(3, Редактор_траншеи.DataGridView1.RowCount - 1).ReadOnly = True
                    Else
                        Редактор_траншеи.DataGridView1.Item(2, Редактор_траншеи.DataGridView1.RowCount - 1).Value = ""
                        Редактор_траншеи.DataGridView1.Item(2, Редактор_траншеи.DataGridView1.RowCount - 1).ReadOnly = True
                        Редактор_траншеи.DataGridView1.Item(3, Редактор_траншеи.DataGridView1.RowCount - 1).Value = TextBox5.Text
                    End If
                Else
                    Редактор_траншеи.DataGridView1.Item(3, Редактор_траншеи.DataGridView1.RowCount - 1).Value = TextBox5.Text
                End If

                ' Column 4 shows the unit with a superscript for area and volume: "м2" becomes
                ' "м²", "м3" becomes "м³", and any other unit, such as "шт.", is copied as typed.
                ' The three tests do not overlap, so exactly one of them writes the cell, which is
                ' then made read-only.
                If ComboBox6.Text = "м2" Then
                    Редактор_траншеи.DataGridView1.Item(4, Редактор_траншеи.DataGridView1.RowCount - 1).Value = "м²"
                End If
                If ComboBox6.Text = "м3" Then
                    Редактор_траншеи.DataGridView1.Item(4, Редактор_траншеи.DataGridView1.RowCount - 1).Value = "м³"
                End If
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then
                    Редактор_траншеи.DataGridView1.Item(4, Редактор_траншеи.DataGridView1.RowCount - 1).Value = ComboBox6.Text
                End If
                Редактор_траншеи.DataGridView1.Item(4, Редактор_траншеи.DataGridView1.RowCount - 1).ReadOnly = True

                ' Cable products and catalogue entries come from different tables with different
                ' column positions. The cable table is matched on its columns 1 and 4 and keeps
                ' the extra data in column 3. The catalogue is matched on columns 1 and 9 and
                ' keeps it in column 12. Column 8 records which table the row came from, "Кабель"
                ' or "Дополнительно!".
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    ' This inner Try guards only the lookup. A failure while reading a table row
                    ' skips the rest of the search, but the column 5 lock and the source kind
                    ' below are still written.
                    Try
                        ' Linear search for the row whose display text equals ComboBox3.Text. When
                        ' no row matches, the tooltip and columns 6 and 9 stay empty, but the new
                        ' row itself, its unit and column 8 are still written.
                        For i As Integer = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                            ' The display text is column 1, a space, then column 4. A row holding
                            ' "AB" and "3x95" matches only the exact text "AB 3x95", so a combo
                            ' text with an extra trailing space finds no row.
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4) Then

                                Редактор_траншеи.DataGridView1.Item(1, Редактор_траншеи.DataGridView1.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(2)
                                Dim massdop() As String
                                ' The extra data is a "^"-separated list. Only its first element
                                ' goes to column 6, while column 9 keeps the whole string so the
                                ' later parts stay with the row. For "A^B^C", column 6 gets "A"
                                ' and column 9 gets "A^B^C". Text without "^" lands whole in both
                                ' cells.
                                massdop = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString.Split("^")
                                If massdop.Length > 0 Then
                                    Редактор_траншеи.DataGridView1.Item(6, Редактор_траншеи.DataGridView1.RowCount - 1).Value = massdop(0)
                                Else
                                    Редактор_траншеи.DataGridView1.Item(6, Редактор_траншеи.DataGridView1.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView1.Item(9, Редактор_траншеи.DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString
                                ' Stops at the first match, so when display texts are duplicated
                                ' the earliest table row supplies the tooltip and extra data.
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ' Only the cable branch sets column 5. For the unit "шт." it is locked, and
                    ' for any other unit it is editable. Catalogue rows leave column 5 in whatever
                    ' state the grid gives a new row.
                    If ComboBox6.Text = "шт." Then
                        Редактор_траншеи.DataGridView1.Item(5, Редактор_траншеи.DataGridView1.RowCount - 1).ReadOnly = True
                    Else
                        Редактор_траншеи.DataGridView1.Item(5, Редактор_траншеи.DataGridView1.RowCount - 1).ReadOnly = False
                    End If
                    Редактор_траншеи.DataGridView1.Item(8, Редактор_траншеи.DataGridView1.RowCount - 1).Value = "Кабель"
                Else
                    ' Same search over the catalogue, keyed on columns 1 and 9. The tooltip comes
                    ' from column 2 and the extra data from column 12.
                    Try
                        For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                            ' For example, name "N" in column 1 and "K" in column 9 match the
                            ' combo text "N K" only.
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9) Then
                                Редактор_траншеи.DataGridView1.Item(1, Редактор_траншеи.DataGridView1.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                Dim massdop() As String
                                ' Column 12 is split the same way as the cable's column 3: the
                                ' first "^" part goes to column 6 and the full string to column 9.
                                massdop = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString.Split("^")
                                If massdop.Length > 0 Then
                                    Редактор_траншеи.DataGridView1.Item(6, Редактор_траншеи.DataGridView1.RowCount - 1).Value = massdop(0)
                                End If
                                Редактор_траншеи.DataGridView1.Item(9, Редактор_траншеи.DataGridView1.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString
                                ' First match wins here as well.
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    Редактор_траншеи.DataGridView1.Item(8, Редактор_траншеи.DataGridView1.RowCount - 1).Value = "Дополнительно!"
                End If

                Редактор_траншеи.DataGridView1.CurrentCell = Nothing
                Редактор_траншеи.DataGridView1.ClearSelection()
                ' The toast has its own Try, so a failure to build or show it cannot stop Me.Close
                ' below. The row is already in the grid by this point.
                Try

                    ' The message is the chosen name followed by " добавлена!!!". If rng is a
                    ' System.Random, Next with equal lower and upper bounds returns that bound, so
                    ' the toast receives 2000 and its height is 100.
                    Dim f As New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    f.Show()

                Catch ex As Exception

                End Try


                ' The dialog closes only after a successful add. The later If tests still run, but
                ' they compare the same unchanged Varint and all fail.
                Me.Close()
            End If
            ' Varint 2 has the same layout as Varint 1, so every column index here means the same
            ' as there, but the row goes to DataGridView1T.
            If Varint = 2 Then 'Поиск засыпки 
                ' Same empty-unit guard. A refused click adds nothing to DataGridView1T.
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                Редактор_траншеи.DataGridView1T.Rows.Add()
                Редактор_траншеи.DataGridView1T.Item(0, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView1T.RowCount)

                Редактор_траншеи.DataGridView1T.Item(1, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView1T.Item(1, Редактор_траншеи.DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView1T.Item(6, Редактор_траншеи.DataGridView1T.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Same "Слой" layout rule as in Varint 1.
                If ComboBox1.SelectedItem <> "!Кабельная продукция" AndAlso Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(3) = "Слой" Then
                    ' Example: unit "м2" writes the quantity into column 2 and locks column 3,
                    ' while "м3" or "шт." locks column 2 and writes column 3.
                    If ComboBox6.Text = "м2" Then
                        Редактор_траншеи.DataGridView1T.Item(2, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = TextBox5.Text
                        Редактор_траншеи.DataGridView1T.Item(3, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = ""
                        Редактор_траншеи.DataGridView1T.Item(3, Редактор_траншеи.DataGridView1T.RowCount - 1).ReadOnly = True

                    Else
                        Редактор_траншеи.DataGridView1T.Item(2, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = ""
                        Редактор_траншеи.DataGridView1T.Item(2, Редактор_траншеи.DataGridView1T.RowCount - 1).ReadOnly = True
                        Редактор_траншеи.DataGridView1T.Item(3, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = TextBox5.Text
                    End If
                Else
                    Редактор_траншеи.DataGridView1T.Item(3, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = TextBox5.Text
                End If

                ' Same unit mapping as in Varint 1. Column 4 ends up read-only whichever unit is
                ' chosen.
                If ComboBox6.Text = "м2" Then
                    Редактор_траншеи.DataGridView1T.Item(4, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = "м²"
                End If
                If ComboBox6.Text = "м3" Then
                    Редактор_траншеи.DataGridView1T.Item(4, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = "м³"
                End If
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then
                    Редактор_траншеи.DataGridView1T.Item(4, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = ComboBox6.Text
                End If
                Редактор_траншеи.DataGridView1T.Item(4, Редактор_траншеи.DataGridView1T.RowCount - 1).ReadOnly = True

                ' Cable lookup keyed on columns 1 and 4 of the Кабель table. It fills the tooltip
                ' and columns 6 and 9 of DataGridView1T.
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    Try
                        For i As Integer = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4) Then

                                Редактор_траншеи.DataGridView1T.Item(1, Редактор_траншеи.DataGridView1T.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(2)
                                Dim massdop() As String
                                ' First "^" part to column 6, whole string to column 9.
                                massdop = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString.Split("^")
                                If massdop.Length > 0 Then
                                    Редактор_траншеи.DataGridView1T.Item(6, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = massdop(0)
                                Else
                                    Редактор_траншеи.DataGridView1T.Item(6, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView1T.Item(9, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString
                                ' The earliest matching table row wins.
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ' Column 5 is locked only for the unit "шт." and is set editable for every
                    ' other unit.
                    If ComboBox6.Text = "шт." Then
                        Редактор_траншеи.DataGridView1T.Item(5, Редактор_траншеи.DataGridView1T.RowCount - 1).ReadOnly = True
                    Else
                        Редактор_траншеи.DataGridView1T.Item(5, Редактор_траншеи.DataGridView1T.RowCount - 1).ReadOnly = False
                    End If
                    Редактор_траншеи.DataGridView1T.Item(8, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = "Кабель"
                Else
                    ' Catalogue lookup keyed on columns 1 and 9. No match leaves the tooltip and
                    ' columns 6 and 9 blank, while column 8 still reads "Дополнительно!".
                    Try
                        For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9) Then

                                Редактор_траншеи.DataGridView1T.Item(1, Редактор_траншеи.DataGridView1T.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                Dim massdop() As String
                                ' Extra data from catalogue column 12, split on "^".
                                massdop = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString.Split("^")
                                If massdop.Length > 0 Then
                                    Редактор_траншеи.DataGridView1T.Item(6, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = massdop(0)
                                End If
                                Редактор_траншеи.DataGridView1T.Item(9, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    Редактор_траншеи.DataGridView1T.Item(8, Редактор_траншеи.DataGridView1T.RowCount - 1).Value = "Дополнительно!"
                End If

                Редактор_траншеи.DataGridView1T.CurrentCell = Nothing
                Редактор_траншеи.DataGridView1T.ClearSelection()
                ' A toast failure is caught here so that closing still happens.
                Try

                    Dim f As New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    f.Show()

                Catch ex As Exception

                End Try


                ' Closes after DataGridView1T has received its row.
                Me.Close()
            End If
            ' Varint 3 runs the same steps again, aimed at DataGridView1D.
            If Varint = 3 Then 'Поиск дорожного одежды
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                Редактор_траншеи.DataGridView1D.Rows.Add()
                Редактор_траншеи.DataGridView1D.Item(0, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView1D.RowCount)

                Редактор_траншеи.DataGridView1D.Item(1, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView1D.Item(1, Редактор_траншеи.DataGridView1D.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView1D.Item(6, Редактор_траншеи.DataGridView1D.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' AndAlso short-circuits: with "!Кабельная продукция" selected, the catalogue row
                ' NomPoz is not read at all. Replacing it with And would read that row for cables
                ' too.
                If ComboBox1.SelectedItem <> "!Кабельная продукция" AndAlso Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(3) = "Слой" Then
                    ' Example: a "Слой" entry with "м2" puts the quantity in column 2 and locks
                    ' column 3.
                    If ComboBox6.Text = "м2" Then
                        Редактор_траншеи.DataGridView1D.Item(2, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = TextBox5.Text
                        Редактор_траншеи.DataGridView1D.Item(3, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = ""
                        Редактор_траншеи.DataGridView1D.Item(3, Редактор_траншеи.DataGridView1D.RowCount - 1).ReadOnly = True

                    Else
                        Редактор_траншеи.DataGridView1D.Item(2, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = ""
                        Редактор_траншеи.DataGridView1D.Item(2, Редактор_траншеи.DataGridView1D.RowCount - 1).ReadOnly = True
                        Редактор_траншеи.DataGridView1D.Item(3, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = TextBox5.Text
                    End If
                Else
                    Редактор_траншеи.DataGridView1D.Item(3, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = TextBox5.Text
                End If

                ' Unit mapping for column 4: "м²", "м³" or the unit as typed.
                If ComboBox6.Text = "м2" Then
                    Редактор_траншеи.DataGridView1D.Item(4, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = "м²"
                End If
                If ComboBox6.Text = "м3" Then
                    Редактор_траншеи.DataGridView1D.Item(4, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = "м³"
                End If
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then
                    Редактор_траншеи.DataGridView1D.Item(4, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = ComboBox6.Text
                End If
                Редактор_траншеи.DataGridView1D.Item(4, Редактор_траншеи.DataGridView1D.RowCount - 1).ReadOnly = True

                ' Cables are looked up by display text in the Кабель table, and the row gets
                ' "Кабель" in column 8.
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then

                    Try
                        For i As Integer = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                            ' Match on column 1, a space, and column 4.
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4) Then


                                Редактор_траншеи.DataGridView1D.Item(1, Редактор_траншеи.DataGridView1D.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(2)
                                Dim massdop() As String
                                ' Column 6 gets the first "^" part, column 9 the full text.
                                massdop = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString.Split("^")
                                If massdop.Length > 0 Then
                                    Редактор_траншеи.DataGridView1D.Item(6, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = massdop(0)
                                Else
                                    Редактор_траншеи.DataGridView1D.Item(6, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView1D.Item(9, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString
                                ' The first match ends the search.
                                Exit For
                            End If

                        Next

                    Catch ex As Exception

                    End Try

                    ' Only "шт." locks column 5.
                    If ComboBox6.Text = "шт." Then
                        Редактор_траншеи.DataGridView1D.Item(5, Редактор_траншеи.DataGridView1D.RowCount - 1).ReadOnly = True
                    Else
                        Редактор_траншеи.DataGridView1D.Item(5, Редактор_траншеи.DataGridView1D.RowCount - 1).ReadOnly = False
                    End If
                    Редактор_траншеи.DataGridView1D.Item(8, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = "Кабель"
                Else
                    ' Catalogue lookup on columns 1 and 9, with column 8 set to "Дополнительно!"
                    ' afterwards.
                    Try
                        For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9) Then
                                Редактор_траншеи.DataGridView1D.Item(1, Редактор_траншеи.DataGridView1D.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                Dim massdop() As String
                                ' Column 12 of the catalogue holds the "^"-separated extra data.
                                massdop = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString.Split("^")
                                If massdop.Length > 0 Then
                                    Редактор_траншеи.DataGridView1D.Item(6, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = massdop(0)
                                End If
                                Редактор_траншеи.DataGridView1D.Item(9, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString
                                Exit For
                            End If

                        Next

                    Catch ex As Exception

                    End Try
                    Редактор_траншеи.DataGridView1D.Item(8, Редактор_траншеи.DataGridView1D.RowCount - 1).Value = "Дополнительно!"
                End If

                Редактор_траншеи.DataGridView1D.CurrentCell = Nothing
                Редактор_траншеи.DataGridView1D.ClearSelection()
                ' The toast is guarded separately from the close.
                Try

                    Dim f As New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    f.Show()

                Catch ex As Exception

                End Try


                ' Closes only on the success path of Varint 3.
                Me.Close()
            End If
            ' Varint 4 appends to DataGridView2U, whose layout differs from the first three.
            ' Columns 2 and 7 are checkboxes set to True and column 4 holds the quantity. Column 5
            ' holds the unit and column 6 the first part of the extra data. Column 8 is cleared,
            ' column 10 names the source table, column 11 keeps the full extra data and column 12
            ' takes one more source field.
            If Varint = 4 Then 'Поиск дорожного покрытие 
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                ' Area units are refused for this grid before any row is added, so "м2" never
                ' reaches the unit mapping below.
                If ComboBox6.Text = "м2" Then
                    MsgBox("Нельзя добавить площадь!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                Редактор_траншеи.DataGridView2U.Rows.Add()
                Редактор_траншеи.DataGridView2U.Item(0, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView2U.RowCount)
                Редактор_траншеи.DataGridView2U.Item(1, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView2U.Item(1, Редактор_траншеи.DataGridView2U.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView2U.Item(6, Редактор_траншеи.DataGridView2U.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView2U.Item(2, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = True
                Редактор_траншеи.DataGridView2U.Item(4, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = TextBox5.Text
                Редактор_траншеи.DataGridView2U.Item(7, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = True
                Редактор_траншеи.DataGridView2U.Item(8, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = ""

                ' Only "м3" gets a superscript here, and any other accepted unit is copied as
                ' typed into column 5. This layout does not make the unit cell read-only.
                If ComboBox6.Text = "м3" Then
                    Редактор_траншеи.DataGridView2U.Item(5, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = "м³"
                End If
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then
                    Редактор_траншеи.DataGridView2U.Item(5, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = ComboBox6.Text
                End If

                ' For cables, column 12 takes column 5 of the Кабель row; for catalogue entries it
                ' takes column 16. Both go through ToString, so a database null becomes an empty
                ' string instead of failing.
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    Try
                        For i As Integer = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                            ' Display-text match on Кабель columns 1 and 4.
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4) Then

                                Редактор_траншеи.DataGridView2U.Item(1, Редактор_траншеи.DataGridView2U.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(2)
                                Dim massdop() As String
                                ' First part to column 6, whole string to column 11.
                                massdop = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString.Split("^")
                                If massdop.Length > 0 Then
                                    Редактор_траншеи.DataGridView2U.Item(6, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = massdop(0)
                                Else
                                    Редактор_траншеи.DataGridView2U.Item(6, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2U.Item(11, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString
                                Редактор_траншеи.DataGridView2U.Item(12, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(5).ToString
                                ' Earliest matching row wins.
                                Exit For
                            End If
                        Next

                    Catch ex As Exception

                    End Try
                    Редактор_траншеи.DataGridView2U.Item(10, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = "Кабель"
                Else
                    ' Catalogue lookup: the tooltip comes from column 2 and the extra data from
                    ' column 12, with its first part to column 6 and the whole to column 11.
                    ' Column 16 goes to column 12.
                    Try
                        For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                            ' Match on catalogue columns 1 and 9.
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9) Then
                                Редактор_траншеи.DataGridView2U.Item(1, Редактор_траншеи.DataGridView2U.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                Dim massdop() As String
                                ' Split on "^" for the column 6 summary.
                                massdop = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString.Split("^")
                                If massdop.Length > 0 Then
                                    Редактор_траншеи.DataGridView2U.Item(6, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = massdop(0)
                                Else
                                    Редактор_траншеи.DataGridView2U.Item(6, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2U.Item(11, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString
                                Редактор_траншеи.DataGridView2U.Item(12, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(16).ToString
                                ' First match wins.
                                Exit For
                            End If
                        Next

                    Catch ex As Exception

                    End Try

                    Редактор_траншеи.DataGridView2U.Item(10, Редактор_траншеи.DataGridView2U.RowCount - 1).Value = "Дополнительно!"
                End If

                Редактор_траншеи.DataGridView2U.CurrentCell = Nothing
                Редактор_траншеи.DataGridView2U.ClearSelection()
                ' A toast failure does not block the close.
                Try

                    Dim f As New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    f.Show()

                Catch ex As Exception

                End Try


                ' Closes after DataGridView2U has its row.
                Me.Close()
            End If
            ' Varint 7 repeats Varint 4 for DataGridView2G, with the same column layout and the
            ' same refusal of "м2".
            If Varint = 7 Then 'Поиск гнездо
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                ' "м2" is refused before any row is added to DataGridView2G.
                If ComboBox6.Text = "м2" Then
                    MsgBox("Нельзя добавить площадь!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                Редактор_траншеи.DataGridView2G.Rows.Add()
                Редактор_траншеи.DataGridView2G.Item(0, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView2G.RowCount)
                Редактор_траншеи.DataGridView2G.Item(1, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView2G.Item(1, Редактор_траншеи.DataGridView2G.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView2G.Item(6, Редактор_траншеи.DataGridView2G.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView2G.Item(2, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = True
                Редактор_траншеи.DataGridView2G.Item(4, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = TextBox5.Text
                Редактор_траншеи.DataGridView2G.Item(7, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = True
                Редактор_траншеи.DataGridView2G.Item(8, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = ""

                ' Column 5 gets "м³" for "м3", or the unit as typed.
                If ComboBox6.Text = "м3" Then
                    Редактор_траншеи.DataGridView2G.Item(5, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = "м³"
                End If
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then
                    Редактор_траншеи.DataGridView2G.Item(5, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = ComboBox6.Text
                End If

                ' Cable rows get "Кабель" in column 10, catalogue rows "Дополнительно!".
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    Try
                        For i As Integer = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                            ' Match on Кабель columns 1 and 4, joined by a space.
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4) Then

                                Редактор_траншеи.DataGridView2G.Item(1, Редактор_траншеи.DataGridView2G.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(2)
                                Dim massdop() As String
                                ' First part to column 6, whole string to column 11, and Кабель
                                ' column 5 to column 12.
                                massdop = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString.Split("^")
                                If massdop.Length > 0 Then
                                    Редактор_траншеи.DataGridView2G.Item(6, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = massdop(0)
                                Else
                                    Редактор_траншеи.DataGridView2G.Item(6, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2G.Item(11, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString
                                Редактор_траншеи.DataGridView2G.Item(12, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(5).ToString
                                ' The first match ends the loop.
                                Exit For
                            End If
                        Next

                    Catch ex As Exception

                    End Try
                    Редактор_траншеи.DataGridView2G.Item(10, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = "Кабель"
                Else
                    Try
                        For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1

                            ' Match on catalogue columns 1 and 9.
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9) Then

                                Редактор_траншеи.DataGridView2G.Item(1, Редактор_траншеи.DataGridView2G.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                Dim massdop() As String
                                ' Column 12 split for column 6. The whole value goes to column 11
                                ' and column 16 to column 12.
                                massdop = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString.Split("^")
                                If massdop.Length > 0 Then
                                    Редактор_траншеи.DataGridView2G.Item(6, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = massdop(0)
                                Else
                                    Редактор_траншеи.DataGridView2G.Item(6, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView2G.Item(11, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString
                                Редактор_траншеи.DataGridView2G.Item(12, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(16).ToString
                                ' Earliest catalogue row wins.
                                Exit For
                            End If
                        Next

                    Catch ex As Exception

                    End Try


                    Редактор_траншеи.DataGridView2G.Item(10, Редактор_траншеи.DataGridView2G.RowCount - 1).Value = "Дополнительно!"
                End If

                Редактор_траншеи.DataGridView2G.CurrentCell = Nothing
                Редактор_траншеи.DataGridView2G.ClearSelection()
                ' Toast failure is ignored so the dialog still closes.
                Try

                    Dim f As New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    f.Show()

                Catch ex As Exception

                End Try


                ' Closes after DataGridView2G has its row.
                Me.Close()
            End If
            ' Varint 10 appends to DataGridView100 of Редактор_траншеи. The quantity is written to
            ' both columns 3 and 7, and the unit in column 4 is copied to column 8, so each pair
            ' starts equal. Columns 2 and 6 are set True and column 9 is cleared. Column 5 takes
            ' the first part of the extra data, and columns 10 to 12 take the source kind, the
            ' full extra data and one more source field.
            If Varint = 10 Then 'опоры на балансе
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                ' Areas are refused for this grid as well, before any row exists.
                If ComboBox6.Text = "м2" Then
                    MsgBox("Нельзя добавить площадь!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                Редактор_траншеи.DataGridView100.Rows.Add()
                Редактор_траншеи.DataGridView100.Item(0, Редактор_траншеи.DataGridView100.RowCount - 1).Value = CStr(Редактор_траншеи.DataGridView100.RowCount)
                Редактор_траншеи.DataGridView100.Item(1, Редактор_траншеи.DataGridView100.RowCount - 1).Value = ComboBox3.Text
                Редактор_траншеи.DataGridView100.Item(1, Редактор_траншеи.DataGridView100.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView100.Item(5, Редактор_траншеи.DataGridView100.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Редактор_траншеи.DataGridView100.Item(2, Редактор_траншеи.DataGridView100.RowCount - 1).Value = True
                Редактор_траншеи.DataGridView100.Item(3, Редактор_траншеи.DataGridView100.RowCount - 1).Value = TextBox5.Text
                Редактор_траншеи.DataGridView100.Item(7, Редактор_траншеи.DataGridView100.RowCount - 1).Value = TextBox5.Text
                Редактор_траншеи.DataGridView100.Item(6, Редактор_траншеи.DataGridView100.RowCount - 1).Value = True
                Редактор_траншеи.DataGridView100.Item(9, Редактор_траншеи.DataGridView100.RowCount - 1).Value = ""

                ' Column 4 gets "м³" for "м3" or the unit as typed. Since "м2" was refused above,
                ' every accepted unit writes this cell once.
                If ComboBox6.Text = "м3" Then
                    Редактор_траншеи.DataGridView100.Item(4, Редактор_траншеи.DataGridView100.RowCount - 1).Value = "м³"
                End If
                ' The copy into column 8 right after these tests reads column 4 once it is final,
                ' so both columns hold the same unit, for example "м³".
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then
                    Редактор_траншеи.DataGridView100.Item(4, Редактор_траншеи.DataGridView100.RowCount - 1).Value = ComboBox6.Text
                End If

                Редактор_траншеи.DataGridView100.Item(8, Редактор_траншеи.DataGridView100.RowCount - 1).Value = Редактор_траншеи.DataGridView100.Item(4, Редактор_траншеи.DataGridView100.RowCount - 1).Value
                ' Cable rows use columns 1 and 4 for the match, column 3 for the extra data and
                ' column 5 for column 12. Catalogue rows use columns 1 and 9, then 12 and 16.
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    Try
                        For i As Integer = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                            ' Exact match on the combo text.
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4) Then

                                Редактор_траншеи.DataGridView100.Item(1, Редактор_траншеи.DataGridView100.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(2)
                                Dim massdop() As String
                                ' In this grid the first "^" part goes to column 5, not column 6,
                                ' and the whole string goes to column 11.
                                massdop = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString.Split("^")
                                If massdop.Length > 0 Then
                                    Редактор_траншеи.DataGridView100.Item(5, Редактор_траншеи.DataGridView100.RowCount - 1).Value = massdop(0)
                                Else
                                    Редактор_траншеи.DataGridView100.Item(5, Редактор_траншеи.DataGridView100.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView100.Item(11, Редактор_траншеи.DataGridView100.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString
                                Редактор_траншеи.DataGridView100.Item(12, Редактор_траншеи.DataGridView100.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(5).ToString
                                ' First match wins.
                                Exit For
                            End If
                        Next

                    Catch ex As Exception

                    End Try

                    Редактор_траншеи.DataGridView100.Item(10, Редактор_траншеи.DataGridView100.RowCount - 1).Value = "Кабель"
                Else
                    ' Catalogue lookup fills columns 5, 11 and 12 and the tooltip; column 10
                    ' becomes "Дополнительно!".
                    Try
                        For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1

                            ' Match on catalogue columns 1 and 9.
                            If ComboBox3.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9) Then

                                Редактор_траншеи.DataGridView100.Item(1, Редактор_траншеи.DataGridView100.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                Dim massdop() As String
                                ' Extra data from catalogue column 12.
                                massdop = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString.Split("^")
                                If massdop.Length > 0 Then
                                    Редактор_траншеи.DataGridView100.Item(5, Редактор_траншеи.DataGridView100.RowCount - 1).Value = massdop(0)
                                Else
                                    Редактор_траншеи.DataGridView100.Item(5, Редактор_траншеи.DataGridView100.RowCount - 1).Value = ""
                                End If
                                Редактор_траншеи.DataGridView100.Item(11, Редактор_траншеи.DataGridView100.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString
                                Редактор_траншеи.DataGridView100.Item(12, Редактор_траншеи.DataGridView100.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(16).ToString
                                ' The earliest matching row is used.
                                Exit For
                            End If
                        Next

                    Catch ex As Exception

                    End Try


                    Редактор_траншеи.DataGridView100.Item(10, Редактор_траншеи.DataGridView100.RowCount - 1).Value = "Дополнительно!"
                End If

                Редактор_траншеи.DataGridView100.CurrentCell = Nothing
                Редактор_траншеи.DataGridView100.ClearSelection()
                ' The toast is guarded on its own.
                Try

                    Dim f As New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    f.Show()

                Catch ex As Exception

                End Try


                ' Closes after the DataGridView100 row is complete.
                Me.Close()
            End If
            ' Varint 5 targets Кабель_спецификация rather than Редактор_траншеи, and its KOFSPEC
            ' field chooses the grid. DataGridView3 gets one ordinary row. DataGridView100 gets a
            ' row in the Varint 10 layout, and for KOFSPEC 4 its rows are then folded into a
            ' single formula row of DataGridView81.
            If Varint = 5 Then 'Поиск слоя
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                ' KOFSPEC 3 or 4 takes the Else branch. Any other value, including 1, uses
                ' DataGridView3.
                If Кабель_спецификация.KOFSPEC <> 3 And Кабель_спецификация.KOFSPEC <> 4 Then
                    ' On the DataGridView3 path an "м2" unit is refused before a row is added.
                    If ComboBox6.Text = "м2" Then
                        MsgBox("Нельзя добавить площадь!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If

                    Кабель_спецификация.DataGridView3.Rows.Add()
                    Кабель_спецификация.DataGridView3.Item(0, Кабель_спецификация.DataGridView3.RowCount - 1).Value = CStr(Кабель_спецификация.DataGridView3.RowCount)
                    Кабель_спецификация.DataGridView3.Item(1, Кабель_спецификация.DataGridView3.RowCount - 1).Value = ComboBox3.Text
                    Кабель_спецификация.DataGridView3.Item(1, Кабель_спецификация.DataGridView3.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                    Кабель_спецификация.DataGridView3.Item(2, Кабель_спецификация.DataGridView3.RowCount - 1).Value = True  'отображение
                    ' The "Слой" test reads catalogue row NomPoz. Whenever the unit is not "м2",
                    ' the quantity goes to column 4, whether or not the entry is a "Слой".
                    If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(3) = "Слой" Then
                        If ComboBox6.Text = "м2" Then
                            If Кабель_спецификация.KOFSPEC = 1 Then
                                Кабель_спецификация.DataGridView3.Item(3, Кабель_спецификация.DataGridView3.RowCount - 1).Value = TextBox5.Text
                            Else
                                MsgBox("Площадь добавить нельзя!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub

                            End If

                        Else
                            Кабель_спецификация.DataGridView3.Item(4, Кабель_спецификация.DataGridView3.RowCount - 1).Value = TextBox5.Text
                        End If
                    Else
                        Кабель_спецификация.DataGridView3.Item(4, Кабель_спецификация.DataGridView3.RowCount - 1).Value = TextBox5.Text
                    End If
                    ' Column 5 carries the unit with the same superscript mapping as the other
                    ' grids, and it is not locked in this grid.
                    If ComboBox6.Text = "м2" Then
                        Кабель_спецификация.DataGridView3.Item(5, Кабель_спецификация.DataGridView3.RowCount - 1).Value = "м²"
                    End If
                    If ComboBox6.Text = "м3" Then
                        Кабель_спецификация.DataGridView3.Item(5, Кабель_спецификация.DataGridView3.RowCount - 1).Value = "м³"
                    End If
                    If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then
                        Кабель_спецификация.DataGridView3.Item(5, Кабель_спецификация.DataGridView3.RowCount - 1).Value = ComboBox6.Text
                    End If
                    ' Unlike the trench grids, this grid is filled from source row NomPoz directly
                    ' instead of searching by display text, so NomPoz must index the Кабель table
                    ' for cables and the catalogue otherwise. Column 7 gets the first "^" part,
                    ' column 12 the whole extra data and column 14 column 5 or 16. Column 13 gets
                    ' "Кабель" or column 4 of the catalogue row.
                    If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                        ' A failure here, such as NomPoz outside the table, skips only these
                        ' cells. The row still gets "Кабель" in column 13 and the settings below.
                        Try
                            Кабель_спецификация.DataGridView3.Item(1, Кабель_спецификация.DataGridView3.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Кабель.Rows(NomPoz)(2)
                            Dim massdop() As String
                            ' First "^" part to column 7, whole string to column 12.
                            massdop = Кабель_основная.Database1DataSet1.Кабель.Rows(NomPoz)(3).ToString.Split("^")
                            If massdop.Length > 0 Then
                                Кабель_спецификация.DataGridView3.Item(7, Кабель_спецификация.DataGridView3.RowCount - 1).Value = massdop(0)
                            Else
                                Кабель_спецификация.DataGridView3.Item(7, Кабель_спецификация.DataGridView3.RowCount - 1).Value = ""
                            End If
                            Кабель_спецификация.DataGridView3.Item(12, Кабель_спецификация.DataGridView3.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(NomPoz)(3).ToString
                            Кабель_спецификация.DataGridView3.Item(14, Кабель_спецификация.DataGridView3.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(NomPoz)(5).ToString
                        Catch ex As Exception

                        End Try
                        Кабель_спецификация.DataGridView3.Item(13, Кабель_спецификация.DataGridView3.RowCount - 1).Value = "Кабель"
                    Else
                        ' For catalogue entries, column 13 is read from column 4 of row NomPoz
                        ' after this Try. A failure in that read goes to the outer Catch, and the
                        ' dialog stays open.
                        Try
                            Кабель_спецификация.DataGridView3.Item(1, Кабель_спецификация.DataGridView3.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(2)
                            Dim massdop() As String
                            ' Column 12 of the catalogue row is split for column 7 and stored
                            ' whole in column 12 of the grid.
                            massdop = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(12).ToString.Split("^")
                            If massdop.Length > 0 Then
                                Кабель_спецификация.DataGridView3.Item(7, Кабель_спецификация.DataGridView3.RowCount - 1).Value = massdop(0)
                            Else
                                Кабель_спецификация.DataGridView3.Item(7, Кабель_спецификация.DataGridView3.RowCount - 1).Value = ""
                            End If

                            Кабель_спецификация.DataGridView3.Item(12, Кабель_спецификация.DataGridView3.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(12).ToString
                            Кабель_спецификация.DataGridView3.Item(14, Кабель_спецификация.DataGridView3.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(16).ToString
                        Catch ex As Exception

                        End Try
                        Кабель_спецификация.DataGridView3.Item(13, Кабель_спецификация.DataGridView3.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(4)

                    End If
                    Кабель_спецификация.DataGridView3.Item(8, Кабель_спецификация.DataGridView3.RowCount - 1).Value = True  'в проект
                    Кабель_спецификация.DataGridView3.Item(9, Кабель_спецификация.DataGridView3.RowCount - 1).Value = ""
                    Кабель_спецификация.DataGridView3.Item(7, Кабель_спецификация.DataGridView3.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                    Кабель_спецификация.DataGridView3.CurrentCell = Nothing
                    Кабель_спецификация.DataGridView3.ClearSelection()

                    Кабель_спецификация.DataGridView3.Rows.Item(Кабель_спецификация.DataGridView3.RowCount - 1).Selected = True
                Else
                    'формулы 
                    Кабель_спецификация.DataGridView100.Rows.Add()
                    Кабель_спецификация.DataGridView100.Item(0, Кабель_спецификация.DataGridView100.RowCount - 1).Value = CStr(Кабель_спецификация.DataGridView100.RowCount)
                    Кабель_спецификация.DataGridView100.Item(1, Кабель_спецификация.DataGridView100.RowCount - 1).Value = ComboBox3.Text
                    Кабель_спецификация.DataGridView100.Item(1, Кабель_спецификация.DataGridView100.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Кабель_спецификация.DataGridView100.Item(5, Кабель_спецификация.DataGridView100.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Кабель_спецификация.DataGridView100.Item(2, Кабель_спецификация.DataGridView100.RowCount - 1).Value = True
                    Кабель_спецификация.DataGridView100.Item(3, Кабель_спецификация.DataGridView100.RowCount - 1).Value = TextBox5.Text
                    Кабель_спецификация.DataGridView100.Item(7, Кабель_спецификация.DataGridView100.RowCount - 1).Value = TextBox5.Text
                    Кабель_спецификация.DataGridView100.Item(6, Кабель_спецификация.DataGridView100.RowCount - 1).Value = True
                    Кабель_спецификация.DataGridView100.Item(9, Кабель_спецификация.DataGridView100.RowCount - 1).Value = ""
                    ' This path does not refuse "м2", yet only "м3" and units other than "м2" and
                    ' "м3" write column 4. For "м2", columns 4 and 8 stay empty.
                    If ComboBox6.Text = "м3" Then
                        Кабель_спецификация.DataGridView100.Item(4, Кабель_спецификация.DataGridView100.RowCount - 1).Value = "м³"
                    End If
                    If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then
                        Кабель_спецификация.DataGridView100.Item(4, Кабель_спецификация.DataGridView100.RowCount - 1).Value = ComboBox6.Text
                    End If
                    Кабель_спецификация.DataGridView100.Item(8, Кабель_спецификация.DataGridView100.RowCount - 1).Value = Кабель_спецификация.DataGridView100.Item(4, Кабель_спецификация.DataGridView100.RowCount - 1).Value

                    ' Cable lookup by display text, as in Varint 10, filling columns 5, 11 and 12.
                    If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                        Try
                            For i As Integer = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                                ' Match on Кабель columns 1 and 4.
                                If ComboBox3.Text = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4) Then

                                    Кабель_спецификация.DataGridView100.Item(1, Кабель_спецификация.DataGridView100.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(2)
                                    Dim massdop() As String
                                    ' First part to column 5, whole string to column 11.
                                    massdop = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString.Split("^")
                                    If massdop.Length > 0 Then
                                        Кабель_спецификация.DataGridView100.Item(5, Кабель_спецификация.DataGridView100.RowCount - 1).Value = massdop(0)
                                    Else
                                        Кабель_спецификация.DataGridView100.Item(5, Кабель_спецификация.DataGridView100.RowCount - 1).Value = ""
                                    End If
                                    Кабель_спецификация.DataGridView100.Item(11, Кабель_спецификация.DataGridView100.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString
                                    Кабель_спецификация.DataGridView100.Item(12, Кабель_спецификация.DataGridView100.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(5).ToString
                                    ' First match wins.
                                    Exit For
                                End If
                            Next

                        Catch ex As Exception

                        End Try


                        Кабель_спецификация.DataGridView100.Item(10, Кабель_спецификация.DataGridView100.RowCount - 1).Value = "Кабель"
                    Else
                        ' Catalogue lookup with columns 1 and 9 as the key.
                        Try
                            For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1

                                ' Exact match against the combo text.
                                If ComboBox3.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9) Then

                                    Кабель_спецификация.DataGridView100.Item(1, Кабель_спецификация.DataGridView100.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                    Dim massdop() As String
                                    ' Catalogue column 12 split for column 5.
                                    massdop = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString.Split("^")
                                    If massdop.Length > 0 Then
                                        Кабель_спецификация.DataGridView100.Item(5, Кабель_спецификация.DataGridView100.RowCount - 1).Value = massdop(0)
                                    Else
                                        Кабель_спецификация.DataGridView100.Item(5, Кабель_спецификация.DataGridView100.RowCount - 1).Value = ""
                                    End If
                                    Кабель_спецификация.DataGridView100.Item(11, Кабель_спецификация.DataGridView100.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString
                                    Кабель_спецификация.DataGridView100.Item(12, Кабель_спецификация.DataGridView100.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(16).ToString
                                    ' Earliest match wins.
                                    Exit For
                                End If
                            Next

                        Catch ex As Exception

                        End Try


                        Кабель_спецификация.DataGridView100.Item(10, Кабель_спецификация.DataGridView100.RowCount - 1).Value = "Дополнительно!"
                    End If
                    Кабель_спецификация.DataGridView100.CurrentCell = Nothing
                    Кабель_спецификация.DataGridView100.ClearSelection()
                    ' For KOFSPEC 4, every row now in DataGridView100, including the one just
                    ' added, is serialised into one string and the grid is emptied. Each row
                    ' becomes ten fields joined by "*": column 1, column 2 as 1 or 0, columns 3 to
                    ' 5, column 6 as 1 or 0, then columns 7 to 10. Rows are joined by "^".
                    If Кабель_спецификация.KOFSPEC = 4 Then
                        ' A failure while building the string skips both the emptying of
                        ' DataGridView100 and the new DataGridView81 row, so the added row stays
                        ' in DataGridView100.
                        Try
                            Кабель_спецификация.DataGridView100.CurrentCell = Nothing
                            Кабель_спецификация.DataGridView100.ClearSelection()
                            Dim FORMULA As String = ""
                            ' Example with one row: name "P", column 2 True, quantity "5", unit
                            ' "м³", first extra part "x", column 6 True, "5", "м³", empty column 9
                            ' and "Кабель" give "P*1*5*м³*x*1*5*м³**Кабель". A second row Q would
                            ' append "^Q*1*…" in the same pattern.
                            For i As Integer = 0 To Кабель_спецификация.DataGridView100.RowCount - 1
                                ' The first row starts the string, and later rows are prefixed
                                ' with "^", so no separator leads the result.
                                If i = 0 Then
                                    FORMULA = Кабель_спецификация.DataGridView100.Item(1, i).Value
                                    ' A checkbox cell becomes "1" when its value equals True and
                                    ' "0" otherwise, which includes a cell that was never set.
                                    If Кабель_спецификация.DataGridView100.Item(2, i).Value = True Then
                                        FORMULA += "*1"
                                    Else
                                        FORMULA += "*0"
                                    End If
                                    FORMULA = FORMULA + "*" + Кабель_спецификация.DataGridView100.Item(3, i).Value + "*" + Кабель_спецификация.DataGridView100.Item(4, i).Value + "*" + Кабель_спецификация.DataGridView100.Item(5, i).Value
                                    ' Column 6 is the second checkbox and is encoded the same way.
                                    If Кабель_спецификация.DataGridView100.Item(6, i).Value = True Then
                                        FORMULA += "*1"
                                    Else
                                        FORMULA += "*0"
                                    End If
                                    FORMULA = FORMULA + "*" + Кабель_спецификация.DataGridView100.Item(7, i).Value + "*" + Кабель_спецификация.DataGridView100.Item(8, i).Value + "*" + Кабель_спецификация.DataGridView100.Item(9, i).Value + "*" + Кабель_спецификация.DataGridView100.Item(10, i).Value
                                Else
                                    ' Later rows repeat the ten-field pattern after a "^".
                                    FORMULA = FORMULA + "^" + Кабель_спецификация.DataGridView100.Item(1, i).Value
                                    ' Same 1/0 encoding for column 2.
                                    If Кабель_спецификация.DataGridView100.Item(2, i).Value = True Then
                                        FORMULA += "*1"
                                    Else
                                        FORMULA += "*0"
                                    End If
                                    FORMULA = FORMULA + "*" + Кабель_спецификация.DataGridView100.Item(3, i).Value + "*" + Кабель_спецификация.DataGridView100.Item(4, i).Value + "*" + Кабель_спецификация.DataGridView100.Item(5, i).Value
                                    ' Same 1/0 encoding for column 6.
                                    If Кабель_спецификация.DataGridView100.Item(6, i).Value = True Then
                                        FORMULA += "*1"
                                    Else
                                        FORMULA += "*0"
                                    End If
                                    FORMULA = FORMULA + "*" + Кабель_спецификация.DataGridView100.Item(7, i).Value + "*" + Кабель_спецификация.DataGridView100.Item(8, i).Value + "*" + Кабель_спецификация.DataGridView100.Item(9, i).Value + "*" + Кабель_спецификация.DataGridView100.Item(10, i).Value
                                End If
                            Next
                            Кабель_спецификация.DataGridView100.RowCount = 0
                            ' When this runs, DataGridView100 has already been emptied, and
                            ' FORMULA alone carries its rows into one new DataGridView81 row.
                            ' Column 1 gets the chosen name, column 2 the fixed choice
                            ' "!Установленный параметр", column 3 "0" and column 6 the string.
                            Try
                                ' The first DataGridView81 row is built from scratch, including
                                ' the choices of its combo cell in column 2. Later rows are added
                                ' with AddCopy(0), based on row 0, and here they are only
                                ' renumbered and given "0" in column 3.
                                If Кабель_спецификация.DataGridView81.RowCount = 0 Then
                                    Dim cel As DataGridViewComboBoxCell = Nothing
                                    Dim cel1 As DataGridViewComboBoxCell = Nothing
                                    Кабель_спецификация.DataGridView81.Rows.Add()
                                    Кабель_спецификация.DataGridView81.Item(0, Кабель_спецификация.DataGridView81.RowCount - 1).Value = CStr(Кабель_спецификация.DataGridView81.RowCount)
                                    Кабель_спецификация.DataGridView81.Item(3, Кабель_спецификация.DataGridView81.RowCount - 1).Value = "0"
                                    Try
                                        ' The choice list is the column 1 value of each
                                        ' DataGridView8 row, followed by "!Установленный
                                        ' параметр". That last entry must be present because
                                        ' column 2 is set to exactly this text a few steps later,
                                        ' and a DataGridView combo cell whose value is not among
                                        ' its items raises DataError when displayed.
                                        cel1 = Кабель_спецификация.DataGridView81.Item(2, Кабель_спецификация.DataGridView81.RowCount - 1)
                                        For i As Integer = 0 To Кабель_спецификация.DataGridView8.RowCount - 1
                                            cel1.Items.Add(Кабель_спецификация.DataGridView8.Item(1, i).Value)
                                        Next
                                        ' Added after the DataGridView8 values, so it is the last
                                        ' choice in the list.
                                        cel1.Items.Add("!Установленный параметр")
                                    Catch ex As Exception

                                    End Try

                                Else
                                    Кабель_спецификация.DataGridView81.Rows.AddCopy(0)
                                    Кабель_спецификация.DataGridView81.Item(0, Кабель_спецификация.DataGridView81.RowCount - 1).Value = CStr(Кабель_спецификация.DataGridView81.RowCount)
                                    Кабель_спецификация.DataGridView81.Item(3, Кабель_спецификация.DataGridView81.RowCount - 1).Value = "0"
                                End If
                                Кабель_спецификация.DataGridView81.Visible = True
                                Кабель_спецификация.DataGridView81.Item(1, Кабель_спецификация.DataGridView81.RowCount - 1).Value = ComboBox3.Text
                                Кабель_спецификация.DataGridView81.Item(2, Кабель_спецификация.DataGridView81.RowCount - 1).Value = "!Установленный параметр"
                                Кабель_спецификация.DataGridView81.Item(6, Кабель_спецификация.DataGridView81.RowCount - 1).Value = FORMULA
                                Кабель_спецификация.DataGridView81.CurrentCell = Nothing
                                Кабель_спецификация.DataGridView81.ClearSelection()
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception

                        End Try

                    End If

                End If
                ' The toast and close run for both KOFSPEC paths of Varint 5, after the row has
                ' gone into DataGridView3, or into DataGridView100 and, for KOFSPEC 4,
                ' DataGridView81.
                Try

                    Dim f As New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    f.Show()

                Catch ex As Exception

                End Try


                ' Closes once the Varint 5 row or formula is in place.
                Me.Close()
            End If
            ' Varint 6 does not append. It inserts the new row into DataGridView13 of
            ' Кабель_спецификация directly below the current row, then scrolls to it and selects
            ' it. Column 6 holds a source value divided by 1000 and stripped of trailing zeros.
            ' Columns 9 to 12 hold the display text, FORMULA, the source kind and one more source
            ' field.
            If Varint = 6 Then 'Вставка Слой
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                Dim FORMULA As String = ""
                ' Insert position: start from the last index, replace it with the current row's
                ' index when there is one, then add 1. With 5 rows and the current row at index 2,
                ' the new row goes to index 3. With no current row, CurrentRow is Nothing, the
                ' read throws and is caught, and the row goes to index 5, the end. An empty grid
                ' gives -1 + 1 = 0.
                Dim idel As Integer = Кабель_спецификация.DataGridView13.RowCount - 1
                Try
                    idel = Кабель_спецификация.DataGridView13.CurrentRow.Index
                Catch ex As Exception

                End Try
                idel += 1

                ' Cable rows are found by display text. For them column 4 is always "м", whatever
                ' unit ComboBox6 shows, and column 6 comes from Кабель column 38.
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    For i As Integer = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                        ' Match on Кабель columns 1 and 4. Rows.Insert happens only on a match.
                        If ComboBox3.Text = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4) Then
                            Кабель_спецификация.DataGridView13.Rows.Insert(idel)
                            Кабель_спецификация.DataGridView13.Item(1, idel).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(2)
                            Кабель_спецификация.DataGridView13.Item(2, idel).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1)
                            Кабель_спецификация.DataGridView13.Item(3, idel).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4)
                            Кабель_спецификация.DataGridView13.Item(4, idel).Value = "м"
                            Кабель_спецификация.DataGridView13.Item(5, idel).Value = TextBox5.Text
                            ' Column 38 of the cable row is divided by 1000 and shown with three
                            ' decimals. For example, 1250 gives "1.250" or "1,250", depending on
                            ' the culture. An empty or null field leaves column 6 blank. The zeros are
                            ' trimmed further down.
                            If Кабель_основная.Database1DataSet1.Кабель.Rows(i)(38).ToString <> "" Then
                                Кабель_спецификация.DataGridView13.Item(6, idel).Value = Format(CDbl(Кабель_основная.Database1DataSet1.Кабель.Rows(i)(38)) / 1000, "0.000")
                            End If
                            Кабель_спецификация.DataGridView13.Item(9, idel).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4)
                            Кабель_спецификация.DataGridView13.Item(10, idel).Value = FORMULA
                            Кабель_спецификация.DataGridView13.Item(11, idel).Value = "Кабель"
                            Кабель_спецификация.DataGridView13.Item(12, idel).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(5)
                            ' The first match inserts one row and ends the search.
                            Exit For
                        End If
                    Next
                Else
                    ' Catalogue rows take the unit from ComboBox6, with only "м3" turned into
                    ' "м³". Catalogue column 9 goes to column 3, column 3 to column 11 and column
                    ' 16 to column 12.
                    For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        If ComboBox3.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9) Then
                            Кабель_спецификация.DataGridView13.Rows.Insert(idel)

                            ' Columns 1 and 2 depend on which catalogue text fields are filled. If
                            ' column 2 is empty, grid column 1 shows the name from column 1, and
                            ' grid column 2 shows column 11 when present. Otherwise grid column 1
                            ' shows column 2, and grid column 2 shows the name, a line break and
                            ' column 11, or only one of them when the other is empty. Example:
                            ' name "N", column 2 "D", column 11 "E" give "D" and "N" + CRLF + "E".
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2) = "" Or Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2) = Nothing Then
                                Кабель_спецификация.DataGridView13.Item(1, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                                ' Grid column 2 is written only when column 11 has text, so an
                                ' empty column 11 leaves it blank.
                                If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11) <> "" And Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11) <> Nothing Then
                                    Кабель_спецификация.DataGridView13.Item(2, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                End If
                            Else
                                Кабель_спецификация.DataGridView13.Item(1, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                ' With a name present, column 11 is appended on a new line after
                                ' it.
                                If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) <> "" And Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) <> Nothing Then
                                    Кабель_спецификация.DataGridView13.Item(2, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                                    If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11) <> "" And Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11) <> Nothing Then
                                        Кабель_спецификация.DataGridView13.Item(2, idel).Value = Кабель_спецификация.DataGridView13.Item(2, idel).Value + vbCrLf + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                    End If
                                Else
                                    ' Without a name, column 11 alone fills grid column 2.
                                    If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11) <> "" And Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11) <> Nothing Then
                                        Кабель_спецификация.DataGridView13.Item(2, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                    End If


                                End If
                            End If
                            Кабель_спецификация.DataGridView13.Item(3, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                            Кабель_спецификация.DataGridView13.Item(4, idel).Value = ComboBox6.Text.Replace("м3", "м³")
                            Кабель_спецификация.DataGridView13.Item(5, idel).Value = TextBox5.Text
                            ' Catalogue column 5 becomes grid column 6 the same way column 38 does
                            ' for cables: 500 gives "0.500", which the trimming below turns into
                            ' "0.5".
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5).ToString <> "" Then
                                Кабель_спецификация.DataGridView13.Item(6, idel).Value = Format(CDbl(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                            End If
                            Кабель_спецификация.DataGridView13.Item(9, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                            Кабель_спецификация.DataGridView13.Item(10, idel).Value = FORMULA
                            Кабель_спецификация.DataGridView13.Item(11, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(3)
                            Кабель_спецификация.DataGridView13.Item(12, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(16)
                            Exit For
                        End If
                    Next

                End If
                ' Removes trailing zeros after the decimal separator, then a separator left at the
                ' end: "1.250" becomes "1.25", "2.000" becomes "2" and "0.500" becomes "0.5". Text
                ' with neither "," nor "." is left alone, so "100" keeps its zeros. Both
                ' separators are handled because Format writes the current culture's separator.
                Try
                    Dim str As String = Кабель_спецификация.DataGridView13.Item(6, idel).Value
                    ' In Visual Basic string comparison Nothing equals "", so this test passes
                    ' only for non-empty text, and an empty column 6 is left as it is.
                    If str <> Nothing Or str <> "" Then
                        If str.Contains(",") Or str.Contains(".") Then
                            ' After a "0" is removed, the loop index is set to the new length, and
                            ' Next lowers it by one, so each pass looks at the current last
                            ' character again. The first non-zero character ends the loop, and it
                            ' is dropped as well when it is the separator.
                            For j As Integer = str.Length - 1 To 0 Step -1
                                If str(j) = "0" Then
                                    str = str.Substring(0, str.Length - 1)
                                    j = str.Length
                                Else
                                    If str(j) = "," Or str(j) = "." Then str = str.Substring(0, str.Length - 1)
                                    Exit For
                                End If
                            Next
                            Кабель_спецификация.DataGridView13.Item(6, idel).Value = str
                        End If
                    End If
                Catch ex As Exception

                End Try

                Кабель_спецификация.DataGridView13.ClearSelection()
                Кабель_спецификация.DataGridView13.CurrentCell = Кабель_спецификация.DataGridView13(0, idel)
                Кабель_спецификация.DataGridView13.CurrentCell = Nothing
                Кабель_спецификация.DataGridView13.Rows.Item(idel).Selected = True
                ' The toast is shown after the inserted row has been selected.
                Try

                    Dim f As New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    f.Show()

                Catch ex As Exception

                End Try


                ' Closes after the insert into DataGridView13.
                Me.Close()
            End If
            ' Varint 61 inserts into DataGridView130 below its current row, using the same
            ' position rule as Varint 6. Column 1 holds the first "^" part of the extra data,
            ' columns 7 and 9 the display text, 4 the unit, 5 the quantity, 10 FORMULA, 11 the
            ' source kind and 12 one more source field. No value is divided by 1000 and nothing is
            ' trimmed.
            If Varint = 61 Then 'Вставка Слой
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                Dim FORMULA As String = ""
                ' Same position rule: below the current row, or at the end when there is none.
                Dim idel As Integer = Кабель_спецификация.DataGridView130.RowCount - 1
                Try
                    idel = Кабель_спецификация.DataGridView130.CurrentRow.Index
                Catch ex As Exception

                End Try
                idel += 1

                ' Cable rows get "м" as the unit and the display text in columns 2, 7 and 9.
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    For i As Integer = 0 To Кабель_основная.Database1DataSet1.Кабель.Rows.Count - 1
                        ' Match on Кабель columns 1 and 4. The row is inserted only on a match.
                        If ComboBox3.Text = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4) Then
                            Кабель_спецификация.DataGridView130.Rows.Insert(idel)
                            ' The split has its own Try, so a failure leaves only column 1 empty
                            ' and the rest of the row is still filled.
                            Try
                                Dim massdop() As String
                                massdop = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(3).ToString.Split("^")
                                Кабель_спецификация.DataGridView130.Item(1, idel).Value = massdop(0)
                            Catch ex As Exception

                            End Try
                            Кабель_спецификация.DataGridView130.Item(2, idel).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4)
                            Кабель_спецификация.DataGridView130.Item(7, idel).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4)
                            Кабель_спецификация.DataGridView130.Item(9, idel).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Кабель.Rows(i)(4)
                            Кабель_спецификация.DataGridView130.Item(4, idel).Value = "м"
                            Кабель_спецификация.DataGridView130.Item(5, idel).Value = TextBox5.Text
                            Кабель_спецификация.DataGridView130.Item(10, idel).Value = FORMULA
                            Кабель_спецификация.DataGridView130.Item(11, idel).Value = "Кабель"
                            Кабель_спецификация.DataGridView130.Item(12, idel).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(i)(5)
                            ' The first match inserts one row and ends the search.
                            Exit For
                        End If
                    Next
                Else
                    ' Catalogue rows take the unit from ComboBox6, with "м3" shown as "м³".
                    For i As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                        If ComboBox3.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9) Then
                            Кабель_спецификация.DataGridView130.Rows.Insert(idel)

                            Try
                                ' An empty extra-data field leaves column 1 blank. Otherwise its
                                ' first "^" part is shown.
                                If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12) <> "" Then
                                    Dim massdop() As String
                                    massdop = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(12).ToString.Split("^")
                                    Кабель_спецификация.DataGridView130.Item(1, idel).Value = massdop(0)
                                End If
                            Catch ex As Exception

                            End Try

                            ' Grid column 2 follows the same rule as grid column 2 in Varint 6.
                            ' Catalogue column 2 only decides between the forms and is not written
                            ' in this grid.
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2) = "" Or Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2) = Nothing Then
                                If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11) <> "" And Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11) <> Nothing Then
                                    Кабель_спецификация.DataGridView130.Item(2, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                End If
                            Else
                                ' With a name present, column 11 is added on a new line after it.
                                If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) <> "" And Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) <> Nothing Then
                                    Кабель_спецификация.DataGridView130.Item(2, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                                    If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11) <> "" And Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11) <> Nothing Then
                                        Кабель_спецификация.DataGridView130.Item(2, idel).Value = Кабель_спецификация.DataGridView130.Item(2, idel).Value + vbCrLf + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                    End If
                                Else
                                    ' Without a name, column 11 alone is used.
                                    If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11) <> "" And Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11) <> Nothing Then
                                        Кабель_спецификация.DataGridView130.Item(2, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                    End If
                                End If
                            End If

                            Кабель_спецификация.DataGridView130.Item(4, idel).Value = ComboBox6.Text.Replace("м3", "м³")
                            Кабель_спецификация.DataGridView130.Item(5, idel).Value = TextBox5.Text
                            Кабель_спецификация.DataGridView130.Item(9, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                            Кабель_спецификация.DataGridView130.Item(7, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                            Кабель_спецификация.DataGridView130.Item(10, idel).Value = FORMULA
                            Кабель_спецификация.DataGridView130.Item(11, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(3)
                            Кабель_спецификация.DataGridView130.Item(12, idel).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(i)(16)

                            ' The earliest matching catalogue row is inserted.
                            Exit For
                        End If
                    Next

                End If

                Кабель_спецификация.DataGridView130.ClearSelection()
                Кабель_спецификация.DataGridView130.CurrentCell = Кабель_спецификация.DataGridView130(0, idel)
                Кабель_спецификация.DataGridView130.CurrentCell = Nothing
                Кабель_спецификация.DataGridView130.Rows.Item(idel).Selected = True
                ' Toast after the new row is selected.
                Try

                    Dim f As New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    f.Show()

                Catch ex As Exception

                End Try


                ' Closes after the insert into DataGridView130.
                Me.Close()
            End If
            ' Varint 8 appends to DataGridView6 of Кабель_спецификация with the DataGridView3
            ' layout of Varint 5. It accepts every unit, including "м2", and always writes the
            ' quantity into column 4.
            If Varint = 8 Then 'Ведомость объёма работ
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If


                Кабель_спецификация.DataGridView6.Rows.Add()
                Кабель_спецификация.DataGridView6.Item(0, Кабель_спецификация.DataGridView6.RowCount - 1).Value = CStr(Кабель_спецификация.DataGridView6.RowCount)
                Кабель_спецификация.DataGridView6.Item(1, Кабель_спецификация.DataGridView6.RowCount - 1).Value = ComboBox3.Text
                Кабель_спецификация.DataGridView6.Item(1, Кабель_спецификация.DataGridView6.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                Кабель_спецификация.DataGridView6.Item(2, Кабель_спецификация.DataGridView6.RowCount - 1).Value = True  'отображение
                Кабель_спецификация.DataGridView6.Item(4, Кабель_спецификация.DataGridView6.RowCount - 1).Value = TextBox5.Text
                ' Unit column 5 uses the same superscript mapping: "м²", "м³" or the unit as
                ' typed.
                If ComboBox6.Text = "м2" Then
                    Кабель_спецификация.DataGridView6.Item(5, Кабель_спецификация.DataGridView6.RowCount - 1).Value = "м²"
                End If
                If ComboBox6.Text = "м3" Then
                    Кабель_спецификация.DataGridView6.Item(5, Кабель_спецификация.DataGridView6.RowCount - 1).Value = "м³"
                End If
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then
                    Кабель_спецификация.DataGridView6.Item(5, Кабель_спецификация.DataGridView6.RowCount - 1).Value = ComboBox6.Text
                End If
                ' The source row is NomPoz, read directly rather than searched, so it must index
                ' the Кабель table for cables and the catalogue otherwise.
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    Try
                        Кабель_спецификация.DataGridView6.Item(1, Кабель_спецификация.DataGridView6.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Кабель.Rows(NomPoz)(2)
                        Dim massdop() As String
                        ' First "^" part to column 7, whole string to column 12, and Кабель column
                        ' 5 to column 14.
                        massdop = Кабель_основная.Database1DataSet1.Кабель.Rows(NomPoz)(3).ToString.Split("^")
                        If massdop.Length > 0 Then
                            Кабель_спецификация.DataGridView6.Item(7, Кабель_спецификация.DataGridView6.RowCount - 1).Value = massdop(0)
                        Else
                            Кабель_спецификация.DataGridView6.Item(7, Кабель_спецификация.DataGridView6.RowCount - 1).Value = ""
                        End If
                        Кабель_спецификация.DataGridView6.Item(12, Кабель_спецификация.DataGridView6.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(NomPoz)(3).ToString
                        Кабель_спецификация.DataGridView6.Item(14, Кабель_спецификация.DataGridView6.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Кабель.Rows(NomPoz)(5).ToString
                    Catch ex As Exception

                    End Try
                    Кабель_спецификация.DataGridView6.Item(13, Кабель_спецификация.DataGridView6.RowCount - 1).Value = "Кабель"
                Else
                    ' Catalogue column 12 is split for columns 7 and 12, column 16 goes to column
                    ' 14, and column 13 comes from column 4 of the same row.
                    Try
                        Кабель_спецификация.DataGridView6.Item(1, Кабель_спецификация.DataGridView6.RowCount - 1).ToolTipText = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(2)
                        Dim massdop() As String
                        ' Extra data of catalogue row NomPoz.
                        massdop = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(12).ToString.Split("^")
                        If massdop.Length > 0 Then
                            Кабель_спецификация.DataGridView6.Item(7, Кабель_спецификация.DataGridView6.RowCount - 1).Value = massdop(0)
                        Else
                            Кабель_спецификация.DataGridView6.Item(7, Кабель_спецификация.DataGridView6.RowCount - 1).Value = ""
                        End If
                        Кабель_спецификация.DataGridView6.Item(12, Кабель_спецификация.DataGridView6.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(12).ToString
                        Кабель_спецификация.DataGridView6.Item(14, Кабель_спецификация.DataGridView6.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(16).ToString
                    Catch ex As Exception

                    End Try
                    Кабель_спецификация.DataGridView6.Item(13, Кабель_спецификация.DataGridView6.RowCount - 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(4)
                End If

                Кабель_спецификация.DataGridView6.Item(8, Кабель_спецификация.DataGridView6.RowCount - 1).Value = True  'в проект
                Кабель_спецификация.DataGridView6.Item(9, Кабель_спецификация.DataGridView6.RowCount - 1).Value = ""
                Кабель_спецификация.DataGridView6.Item(7, Кабель_спецификация.DataGridView6.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                Кабель_спецификация.DataGridView6.CurrentCell = Nothing
                Кабель_спецификация.DataGridView6.ClearSelection()
                Кабель_спецификация.DataGridView6.Rows.Item(Кабель_спецификация.DataGridView6.RowCount - 1).Selected = True
                ' Toast after the new row is selected.
                Try

                    Dim f As New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    f.Show()

                Catch ex As Exception

                End Try


                ' Closes after DataGridView6 has its row.
                Me.Close()
            End If
            ' Varint 80 writes the same row layout as Varint 8, but into DataGridView30 of Form2
            ' and from the tables of Form1.Database1DataSet1 instead of the dataset on
            ' Кабель_основная. NomPoz must therefore index that dataset's tables.
            If Varint = 80 Then 'Вставка строки в спецификацию оборудования
                If ComboBox6.Text = "" Then
                    MsgBox("Выберите позицию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                ' Column 0 is the running number, taken from the count after the add: a grid with
                ' 3 rows gets "4" in its new fourth row.
                Form2.DataGridView30.Rows.Add()
                Form2.DataGridView30.Item(0, Form2.DataGridView30.RowCount - 1).Value = CStr(Form2.DataGridView30.RowCount)
                Form2.DataGridView30.Item(1, Form2.DataGridView30.RowCount - 1).Value = ComboBox3.Text
                Form2.DataGridView30.Item(1, Form2.DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Columns 2 and 8 are checkboxes set True on each new row, and column 9 is cleared
                ' further down.
                Form2.DataGridView30.Item(2, Form2.DataGridView30.RowCount - 1).Value = True  'отображение
                Form2.DataGridView30.Item(4, Form2.DataGridView30.RowCount - 1).Value = TextBox5.Text
                ' "м2" is accepted here and shown as "м²".
                If ComboBox6.Text = "м2" Then
                    Form2.DataGridView30.Item(5, Form2.DataGridView30.RowCount - 1).Value = "м²"
                End If
                If ComboBox6.Text = "м3" Then
                    Form2.DataGridView30.Item(5, Form2.DataGridView30.RowCount - 1).Value = "м³"
                End If
                If ComboBox6.Text <> "м2" And ComboBox6.Text <> "м3" Then
                    Form2.DataGridView30.Item(5, Form2.DataGridView30.RowCount - 1).Value = ComboBox6.Text
                End If
                ' Cable rows are read from Form1's Кабель table at row NomPoz.
                If ComboBox1.SelectedItem = "!Кабельная продукция" Then
                    Try

                        Form2.DataGridView30.Item(1, Form2.DataGridView30.RowCount - 1).ToolTipText = Form1.Database1DataSet1.Кабель.Rows(NomPoz)(2)
                        Dim massdop() As String
                        ' First "^" part to column 7, whole string to column 12.
                        massdop = Form1.Database1DataSet1.Кабель.Rows(NomPoz)(3).ToString.Split("^")
                        If massdop.Length > 0 Then
                            Form2.DataGridView30.Item(7, Form2.DataGridView30.RowCount - 1).Value = massdop(0)
                        Else
                            Form2.DataGridView30.Item(7, Form2.DataGridView30.RowCount - 1).Value = ""
                        End If
                        Form2.DataGridView30.Item(12, Form2.DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows(NomPoz)(3).ToString
                        Form2.DataGridView30.Item(14, Form2.DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows(NomPoz)(5).ToString
                    Catch ex As Exception

                    End Try

                    ' "Кабель" in column 13 is written outside the Try, so it is set even when
                    ' reading the cable row fails.
                    Form2.DataGridView30.Item(13, Form2.DataGridView30.RowCount - 1).Value = "Кабель"
                Else
                    Try
                        Form2.DataGridView30.Item(1, Form2.DataGridView30.RowCount - 1).ToolTipText = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(2)


                        Dim massdop() As String
                        ' Catalogue column 12 of Form1's dataset, split on "^".
                        massdop = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(12).ToString.Split("^")
                        If massdop.Length > 0 Then
                            Form2.DataGridView30.Item(7, Form2.DataGridView30.RowCount - 1).Value = massdop(0)
                        Else
                            Form2.DataGridView30.Item(7, Form2.DataGridView30.RowCount - 1).Value = ""
                        End If
                        Form2.DataGridView30.Item(12, Form2.DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(12).ToString
                        Form2.DataGridView30.Item(14, Form2.DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(16).ToString

                    Catch ex As Exception

                    End Try
                    ' Column 13 for catalogue entries is column 4 of row NomPoz. This read is
                    ' outside the Try, so a failure goes to the outer Catch and the row misses the
                    ' settings that follow.
                    Form2.DataGridView30.Item(13, Form2.DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(NomPoz)(4)

                End If

                Form2.DataGridView30.Item(8, Form2.DataGridView30.RowCount - 1).Value = True  'в проект
                Form2.DataGridView30.Item(9, Form2.DataGridView30.RowCount - 1).Value = ""
                Form2.DataGridView30.Item(7, Form2.DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' Clearing the current cell and the selection before selecting the new row leaves
                ' only that row highlighted.
                Form2.DataGridView30.CurrentCell = Nothing
                Form2.DataGridView30.ClearSelection()
                Form2.DataGridView30.Rows.Item(Form2.DataGridView30.RowCount - 1).Selected = True

                ' Toast failure is ignored so the close still runs.
                Try

                    Dim f As New ToastForm(rng.Next(2000, 2000), ComboBox3.Text + " добавлена!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    f.Show()

                Catch ex As Exception

                End Try


                ' Closes after DataGridView30 of Form2 has its row.
                Me.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
