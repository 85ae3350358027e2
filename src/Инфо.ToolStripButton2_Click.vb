' Saves the item being edited on the Инфо form into one of two tables that Первоначальная_База
' shows: poles in DataGridView4 and the general catalog in DataGridView2. The form title decides
' between adding a new row and overwriting the row at Каталог.NomKatalog, and the name of
' Каталог.DGV decides which table is used. Field values are read by fixed row index from column 1
' of DataGridView2, with list data from DataGridView1 and DataGridView3. They are packed into '^'
' and '*' separated strings, written to a DataTable or to grid cells, and sent to the database
' through the data adapters held by Первоначальная. When an edit changes an item's key, the old
' name is rewritten in the reference columns that hold it, and the Каталог display grids are
' updated to match.
Partial Public Class Инфо
    Inherits Form

    ''' <summary>
    ''' The save runs only after the user answers Yes. A failed check shows a message and leaves
    ''' with Exit Sub. Because the body sits in a Try with a Finally, the toolbar swap made at the
    ''' start is undone on those exits. Most steps sit in their own empty Try/Catch, so a step that
    ''' throws is skipped and the save goes on with the next one. A failing adapter Update is the
    ''' exception: it ends the method with an error message. A successful path sets gotovo, closes
    ''' the form and shows a ToastForm.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Dim mgs As String ' сообщение 
        Dim tit As String ' заголовок
        Dim sty As MsgBoxStyle ' вид
        Dim Var As MsgBoxResult
        mgs = "Вы уверены, что хотитете СОХРАНИТЬ изменения в каталоге???"
        tit = "Сообщение"
        sty = MsgBoxStyle.YesNoCancel
        ' MsgBoxStyle values are bit flags, so adding YesNoCancel, Question and TopMostMsg
        ' combines them into one style. No and Cancel both fall past the If and leave everything
        ' unchanged.
        Var = MsgBox(mgs, sty + MsgBoxStyle.Question + TopMostMsg, tit)
        If Var = MsgBoxResult.Yes Then
            Try
                ' While the save runs, the text box is shown and the save button is hidden. The
                ' Finally block at the end swaps them back unless gotovo has become True.
                ToolStripTextBox1.Visible = True
                ToolStripButton2.Visible = False
                ' Setting CurrentCell to Nothing ends edit mode in each grid, so a value still
                ' being typed is committed to its cell before the code below reads it.
                ' ClearSelection removes the highlight as well.
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                DataGridView2.CurrentCell = Nothing
                DataGridView2.ClearSelection()
                DataGridView3.CurrentCell = Nothing
                DataGridView3.ClearSelection()
                ' Update repaints the form at once, so the toolbar change is visible before the
                ' save work below keeps the UI thread busy.
                Me.Update()
            Catch ex As Exception
            End Try
            Try
                ' Columns 0 and 1 of DataGridView1, and column 1 of DataGridView2 below, are
                ' turned into text with every carriage-return character removed. A cell holding
                ' Nothing throws on ToString, and the shared Catch then leaves every later row of
                ' both loops as it was.
                For i = 0 To DataGridView1.RowCount - 1 Step +1
                    DataGridView1.Item(0, i).Value = DataGridView1.Item(0, i).Value.ToString.Replace(Chr(13), "").Replace(Chr(13) + Chr(10), "") 'Обрезка бэкспейса
                    DataGridView1.Item(1, i).Value = DataGridView1.Item(1, i).Value.ToString.Replace(Chr(13), "").Replace(Chr(13) + Chr(10), "") 'Обрезка бэкспейса
                Next

                ' DataGridView2 is a two-column field list: column 1 holds the value, and each row
                ' index is one fixed field that the code below reads by number.
                For y = 0 To DataGridView2.RowCount - 1 Step +1
                    DataGridView2.Item(1, y).Value = DataGridView2.Item(1, y).Value.ToString.Replace(Chr(13), "").Replace(Chr(13) + Chr(10), "") ' Обрезка бэкспейса
                Next
            Catch ex As Exception
            End Try
            ' Only the Finally block reads this flag. True means the form was closed after a
            ' successful save, so the toolbar is not switched back.
            Dim gotovo As Boolean = False
            Try
                ' The title selects the mode. This exact text means a new item is created, and any
                ' other title goes to the edit code after this If. A successful create path leaves
                ' with Exit Sub, which keeps control from also running the edit code.
                If Me.Text = "Создать позицию в каталоге" Then
                    ' Каталог.DGV is compared by Name with Каталог.DataGridView4. A match means
                    ' the active grid lists poles, stored through dsСтойка. Anything else means
                    ' the general catalog, stored through dsКаталог.
                    If Каталог.DGV.Name = Каталог.DataGridView4.Name Then
                        Try 'Стойки
                            Try
                                ' A pole may be filed only under one of these five category texts.
                                ' The ComboBox text must equal one of them, and anything else
                                ' stops the save before any data is touched.
                                If ComboBox1.Text <> "Деревянные изделия" And ComboBox1.Text <> "Железобетонные элементы" And ComboBox1.Text <> "Металлические конструкции" And ComboBox1.Text <> "Материалы" And ComboBox1.Text <> "Сборочная конструкция" Then
                                    MsgBox("Выбранная категория не соответствует стойке!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try
                            Try
                                ' Row 0 holds the mark and row 1 the type. In this Visual Basic
                                ' comparison a Nothing value equals an empty string, so an
                                ' untouched cell fails the check just like a cleared one.
                                If DataGridView2.Rows(0).Cells(1).Value = "" Or DataGridView2.Rows(1).Cells(1).Value = "" Then
                                    MsgBox("Ячейка с маркой и типом стойки должны быть заполнены!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try
                            Try
                                ' Every row of the base poles grid is checked. A pole counts as a
                                ' duplicate only when both the mark (column 1, from row 0) and the
                                ' code (column 11, from row 9) match, so two poles may share a
                                ' mark as long as their codes differ.
                                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1

                                    If DataGridView2.Rows(0).Cells(1).Value = Первоначальная_База.DataGridView4.Item(1, i).Value And DataGridView2.Rows(9).Cells(1).Value = Первоначальная_База.DataGridView4.Item(11, i).Value Then
                                        MsgBox("Такая позиция уже существует в КАТАЛОГЕ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        Exit Sub
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            Try
                                ' Cells still holding Nothing become empty strings, so the DataRow
                                ' columns below receive text rather than Nothing.
                                For i = 0 To DataGridView2.Rows.Count - 1
                                    If DataGridView2.Rows(i).Cells(1).Value = vbNullString Then
                                        DataGridView2.Rows(i).Cells(1).Value = ""
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            Try
                                ' A new row is built on table 0 of dsСтойка, filled column by
                                ' column from the form, added to the table and then written to the
                                ' database by daСтойка.Update. Setting DataGridView4 of
                                ' Первоначальная_База to the same table makes the row show in the
                                ' base grid.
                                Dim dtt As DataTable = Первоначальная.dsСтойка.Tables(0)
                                Dim drr As DataRow = dtt.NewRow
                                ' The new id is column 0 of the last row in the base grid plus
                                ' one, so a last id of 57 gives 58. With no rows the index is -1,
                                ' the read throws, and the Catch below reports the failure.
                                drr.Item(0) = Первоначальная_База.DataGridView4.Item(0, Первоначальная_База.DataGridView4.Rows.Count - 1).Value + 1
                                drr.Item(1) = DataGridView2.Rows(0).Cells(1).Value
                                ' Rows 1 to 5 of the form map straight to columns 2 to 6.
                                drr.Item(2) = DataGridView2.Rows(1).Cells(1).Value
                                drr.Item(3) = DataGridView2.Rows(2).Cells(1).Value
                                drr.Item(4) = DataGridView2.Rows(3).Cells(1).Value
                                drr.Item(5) = DataGridView2.Rows(4).Cells(1).Value
                                drr.Item(6) = DataGridView2.Rows(5).Cells(1).Value
                                ' Column 7 joins rows 6 and 7 with '^', so 'a' and 'b' give 'a^b'.
                                ' The pole edit code writes the same format.
                                drr.Item(7) = DataGridView2.Rows(6).Cells(1).Value + "^" + DataGridView2.Rows(7).Cells(1).Value
                                ' Poles added here get '2' in column 8. The pole edit code keeps a
                                ' '2' and writes '1' over any other value, so this mark survives
                                ' later edits.
                                drr.Item(8) = "2"
                                drr.Item(9) = ""
                                drr.Item(10) = ComboBox1.Text
                                ' Rows 8 and 9 are stored in swapped order. The code from row 9
                                ' goes to column 11, which the duplicate checks read, and the unit
                                ' from row 8 goes to column 12.
                                drr.Item(11) = DataGridView2.Rows(9).Cells(1).Value
                                drr.Item(12) = DataGridView2.Rows(8).Cells(1).Value
                                ' Columns 13 to 22 start empty for a new pole, the same values the
                                ' pole edit code writes into them.
                                drr.Item(13) = ""
                                drr.Item(14) = ""
                                drr.Item(15) = ""
                                drr.Item(16) = ""
                                drr.Item(17) = ""
                                drr.Item(18) = ""
                                drr.Item(19) = ""
                                drr.Item(20) = ""
                                drr.Item(21) = ""
                                drr.Item(22) = ""
                                dtt.Rows.Add(drr)
                                Первоначальная_База.DataGridView4.DataSource = dtt
                                Первоначальная.daСтойка.Update(Первоначальная.dsСтойка.Tables(0))
                            Catch ex As Exception
                                ' A failure while building, adding or saving the row ends the
                                ' method here, and the Finally block then restores the toolbar.
                                MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                Exit Sub
                            End Try
                            ' The new pole is mirrored as a row of Каталог.DGV: mark, type and
                            ' code in columns 0 to 2 and the plus image in column 5. The tooltip
                            ' text doubles as a marker. The edit code checks for this exact string
                            ' and then leaves the plus image in place instead of the edited image.
                            Try
                                Каталог.DGV.Rows.Add()
                                Каталог.DGV.Item(0, Каталог.DGV.Rows.Count - 1).Value = DataGridView2.Rows(0).Cells(1).Value
                                Каталог.DGV.Item(1, Каталог.DGV.Rows.Count - 1).Value = DataGridView2.Rows(1).Cells(1).Value
                                Каталог.DGV.Item(2, Каталог.DGV.Rows.Count - 1).Value = DataGridView2.Rows(9).Cells(1).Value

                                Каталог.DGV.Item(5, Каталог.DGV.Rows.Count - 1).Value = My.Resources.Плюс
                                Каталог.DGV.Item(5, Каталог.DGV.Rows.Count - 1).ToolTipText = ("Позиция добавлена пользователем!")
                            Catch ex As Exception
                            End Try
                            ' KOLICHESTVO on Каталог is called only after the new row exists in
                            ' Каталог.DGV. Any exception from it is ignored.
                            Try
                                Каталог.KOLICHESTVO()
                            Catch ex As Exception
                            End Try
                            ' kof is set to 1 just before Me.Close on each of the four successful
                            ' save paths.
                            kof = 1
                            Me.Close()
                            ' The new last row of Каталог.DGV is made current, so the list shows
                            ' the item just added.
                            Try
                                Каталог.DGV.CurrentCell = Каталог.DGV(0, Каталог.DGV.Rows.Count - 1)
                                Try
                                    ' Random.Next with equal lower and upper bounds returns that
                                    ' bound, so every toast gets 2000 as its first argument and a
                                    ' height of 100.
                                    Dim toast1 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                                    toast1.Height = rng.Next(100, 100)
                                    toast1.Show()
                                Catch ex As Exception
                                End Try
                                ' gotovo is set before Exit Sub because the Finally block still
                                ' runs on Exit Sub, and it must see the save as finished so it
                                ' keeps the toolbar in its saved state.
                                gotovo = True
                                Exit Sub
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                    Else 'Каталог 

                        Try 'Каталог 
                            ' Unlike poles, catalog items accept any category text, but the text
                            ' must not be empty.
                            If ComboBox1.Text = "" Then
                                MsgBox("Выберите категорию!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                Exit Sub
                            End If
                            Try
                                ' Row 2 holds the second half of the item key, stored in column
                                ' 10. The text is lower-cased before the comparison, so 'ВК' and
                                ' 'вк' are both refused. If the cell holds Nothing, ToString
                                ' throws, the Catch swallows it, and the check is passed.
                                If DataGridView2.Rows(2).Cells(1).Value.ToString.ToLower = "нилед" Or DataGridView2.Rows(2).Cells(1).Value.ToString.ToLower = "вк" Then
                                    MsgBox("Арматуру НИЛЕД/ВК добавить/редактировать НЕЛЬЗЯ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try
                            Try
                                ' Row 0 is the position, the first half of the key. Nothing counts
                                ' as empty here, as in the pole checks.
                                If DataGridView2.Rows(0).Cells(1).Value = "" Then
                                    MsgBox("Ячейка с позицией должна быть заполнена!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    Exit Sub
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ' A catalog duplicate is the same position (column 1) together
                                ' with the same row-2 value (column 10) in any base catalog row.
                                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                    If DataGridView2.Rows(0).Cells(1).Value = Первоначальная_База.DataGridView2.Item(1, i).Value _
                                   And DataGridView2.Rows(2).Cells(1).Value = Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                        MsgBox("Такая позиция уже существует в КАТАЛОГЕ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        Exit Sub
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            Try
                                ' The unit in row 8 must be one of eight exact strings, which
                                ' include both the digit forms 'м2' and 'м3' and the superscript
                                ' forms 'м²' and 'м³'. An invalid unit is cleared from the cell
                                ' before the message, so the user has to pick it again.
                                If (DataGridView2.Rows(8).Cells(1).Value <> "компл." And DataGridView2.Rows(8).Cells(1).Value <> "шт." And DataGridView2.Rows(8).Cells(1).Value <> "м" And DataGridView2.Rows(8).Cells(1).Value <> "кг" And DataGridView2.Rows(8).Cells(1).Value <> "м2" And DataGridView2.Rows(8).Cells(1).Value <> "м3" And DataGridView2.Rows(8).Cells(1).Value <> "м²" And DataGridView2.Rows(8).Cells(1).Value <> "м³") Then
                                    DataGridView2.Rows(8).Cells(1).Value = ""
                                    MsgBox("Выберите единицу измерения из значений: шт., кг, м, м2, м3, компл.!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    Exit Sub
                                End If

                            Catch ex As Exception

                            End Try
                            Try
                                ' The first pass turns Nothing cells of DataGridView2 into empty
                                ' strings. The second does the same for both columns of
                                ' DataGridView1 and removes rows whose two cells are both empty,
                                ' so those rows add no empty segments to the '^' lists built for
                                ' columns 8 and 9.
                                For i = 0 To DataGridView2.Rows.Count - 1
                                    If DataGridView2.Rows(i).Cells(1).Value = vbNullString Then
                                        DataGridView2.Rows(i).Cells(1).Value = ""
                                    End If
                                Next
                                For i = 0 To DataGridView1.Rows.Count - 1
                                    If DataGridView1.Rows(i).Cells(1).Value = vbNullString Then
                                        DataGridView1.Rows(i).Cells(1).Value = ""
                                    End If
                                    If DataGridView1.Rows(i).Cells(0).Value = vbNullString Then
                                        DataGridView1.Rows(i).Cells(0).Value = ""
                                    End If
                                    If DataGridView1.Rows(i).Cells(0).Value = "" And DataGridView1.Rows(i).Cells(1).Value = "" Then
                                        DataGridView1.Rows.RemoveAt(i)
                                    End If
                                Next


                            Catch ex As Exception

                            End Try

                            Try
                                'виртуальная база(Каталог) на обновл
                                If DataGridView2.Rows(11).Cells(1).Value <> "" Then : Dim flag = 0
                                    For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                        If Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(10, i).Value = DataGridView2.Rows(11).Cells(1).Value Then

                                            flag = 1 : Exit For
                                        End If
                                    Next
                                    If flag = 0 Then
                                        MsgBox("В ячейке <Позиция заменена на...> выставлена несуществующая позиция!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        Exit Sub
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ' The new catalog row is built on table 0 of dsКаталог, added to
                                ' it, shown through DataGridView2 of Первоначальная_База and saved
                                ' with daКаталог.Update. Form rows map to columns out of order:
                                ' rows 0, 1, 3, 4 and 5 go to columns 1 to 5, and row 2 goes to
                                ' column 10.
                                Dim dtt As DataTable = Первоначальная.dsКаталог.Tables(0)
                                Dim drr As DataRow = dtt.NewRow
                                ' The id follows the same rule as for poles: column 0 of the last
                                ' base row plus one, so 120 gives 121.
                                drr.Item(0) = Первоначальная_База.DataGridView2.Item(0, Первоначальная_База.DataGridView2.Rows.Count - 1).Value + 1
                                drr.Item(1) = DataGridView2.Rows(0).Cells(1).Value
                                drr.Item(2) = DataGridView2.Rows(1).Cells(1).Value
                                drr.Item(3) = DataGridView2.Rows(3).Cells(1).Value
                                drr.Item(4) = DataGridView2.Rows(4).Cells(1).Value
                                drr.Item(5) = DataGridView2.Rows(5).Cells(1).Value
                                drr.Item(6) = ComboBox1.Text 'мой ряд 
                                drr.Item(7) = "" 'объединение
                                ' katstape collects column 0 and katvideo column 1 of
                                ' DataGridView1, each joined by '^' in row order. Rows ('a','x')
                                ' and ('b','y') give 'a^b' and 'x^y'. With no rows both stay
                                ' empty, and an exception partway keeps what was joined so far.
                                Dim katstape As String = "", katvideo As String = ""
                                Try
                                    For i = 0 To DataGridView1.Rows.Count - 1
                                        If i = 0 Then
                                            katstape = DataGridView1.Rows(i).Cells(0).Value
                                            katvideo = DataGridView1.Rows(i).Cells(1).Value
                                        Else
                                            katstape = katstape + "^" + DataGridView1.Rows(i).Cells(0).Value
                                            katvideo = katvideo + "^" + DataGridView1.Rows(i).Cells(1).Value
                                        End If
                                    Next

                                Catch ex As Exception

                                End Try
                                drr.Item(8) = katstape
                                drr.Item(9) = katvideo
                                ' The row-2 value is stored in column 10, the column the duplicate
                                ' and replacement checks compare against.
                                drr.Item(10) = DataGridView2.Rows(2).Cells(1).Value

                                ' Column 11 receives only a file name, never a full path. It stays
                                ' empty unless kartinka holds a picture path.
                                drr.Item(11) = ""
                                Try
                                    ' kartinka is the chosen picture path and put is the target
                                    ' folder text. The two are joined directly with &, so put must
                                    ' end with a path separator. The file is copied into that
                                    ' folder under its own name. If that name is already taken, a
                                    ' number is put in front, trying 1, 2 and so on until a free
                                    ' name is found.
                                    If kartinka <> "" And kartinka <> Nothing Then
                                        If IO.File.Exists(put & My.Computer.FileSystem.GetName(kartinka)) Then
                                            Dim j = 1
                                            Dim kartno As String = My.Computer.FileSystem.GetName(kartinka)

                                            ' Trace for 'pic.png' with pic.png and 1pic.png
                                            ' already present. The first test finds pic.png and
                                            ' sets kartno to '1pic.png' with j 2. The second finds
                                            ' 1pic.png and sets '2pic.png' with j 3. The third
                                            ' test fails, and the file is copied as '2pic.png'.
                                            Do While IO.File.Exists(put & My.Computer.FileSystem.GetName(kartno))
                                                kartno = j & My.Computer.FileSystem.GetName(kartinka)
                                                j = j + 1
                                            Loop
                                            ' This copy does not overwrite, because the loop above
                                            ' has already chosen a name that is not in use.
                                            IO.File.Copy(kartinka, put & kartno)
                                            drr.Item(11) = My.Computer.FileSystem.GetName(put & kartno)
                                        Else
                                            IO.File.Copy(kartinka, put & My.Computer.FileSystem.GetName(kartinka), True)
                                            drr.Item(11) = My.Computer.FileSystem.GetName(kartinka)
                                        End If
                                        ' kartinka is cleared after a copy, so a later save
                                        ' without a new picture copies nothing.
                                        kartinka = ""
                                    End If
                                Catch ex As Exception

                                End Try
                                drr.Item(12) = DataGridView2.Rows(7).Cells(1).Value
                                drr.Item(13) = DataGridView2.Rows(8).Cells(1).Value

                                ' Column 14 is the analog list, separated by '^'. It starts with
                                ' the item's own name, which is the position, a space and the
                                ' row-2 value.
                                drr.Item(14) = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                Try ' аналоги
                                    ' ANALOG is a shared string. When it is set, the item's own
                                    ' name is put in front of it unless ANALOG already contains
                                    ' that name. With own name 'A B', ANALOG 'C D' gives 'A B^C
                                    ' D', and 'A B^C D' is kept as it is. Contains tests for a
                                    ' substring, so 'A BX' also counts as containing 'A B'.
                                    If ANALOG <> "" Then
                                        If ANALOG.Contains(DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value) = False Then
                                            drr.Item(14) = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value + "^" + ANALOG
                                        Else
                                            drr.Item(14) = ANALOG
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try

                                ' Column 15 takes row 6. Rows 9 and 10 go to column 18 below, and
                                ' row 11 goes to column 19.
                                drr.Item(15) = DataGridView2.Rows(6).Cells(1).Value

                                ' MAGIS here and OTVETV on the next line are shared values copied
                                ' unchanged into columns 16 and 17.
                                drr.Item(16) = MAGIS

                                drr.Item(17) = OTVETV
                                ' Column 18 joins rows 9 and 10 with '^', so '5' and '' give '5^'.
                                ' It is left empty instead of '^' only when both rows are empty.
                                If DataGridView2.Rows(9).Cells(1).Value = "" And DataGridView2.Rows(10).Cells(1).Value = "" Then
                                    drr.Item(18) = ""
                                Else
                                    drr.Item(18) = DataGridView2.Rows(9).Cells(1).Value + "^" + DataGridView2.Rows(10).Cells(1).Value
                                End If

                                ' Row 11, the replacement name checked above, is stored in column
                                ' 19.
                                drr.Item(19) = DataGridView2.Rows(11).Cells(1).Value
                                drr.Item(20) = ""
                                Try
                                    ' Column 20 lists the rows of DataGridView3 as 'c0*c1*c2'
                                    ' joined by '^': rows (x,1,2) and (y,3,4) give 'x*1*2^y*3*4'.
                                    ' A row with any empty or Nothing cell is left out. ii records
                                    ' that the first entry has been written, so no leading '^'
                                    ' appears.
                                    Dim stoicass As String = "", ii As Integer = 0
                                    For i = 0 To DataGridView3.Rows.Count - 1
                                        If DataGridView3.Rows(i).Cells(0).Value <> "" And DataGridView3.Rows(i).Cells(1).Value <> "" _
                                And DataGridView3.Rows(i).Cells(2).Value <> "" Then

                                            If ii = 0 Then
                                                stoicass = DataGridView3.Rows(i).Cells(0).Value + "*" + DataGridView3.Rows(i).Cells(1).Value + "*" + DataGridView3.Rows(i).Cells(2).Value
                                                ii = 1
                                            Else
                                                stoicass = stoicass + "^" + DataGridView3.Rows(i).Cells(0).Value + "*" + DataGridView3.Rows(i).Cells(1).Value + "*" + DataGridView3.Rows(i).Cells(2).Value
                                            End If
                                        End If
                                    Next
                                    drr.Item(20) = stoicass
                                Catch ex As Exception

                                End Try
                                ' Rows 12 and 13 are cleaned here, then joined into column 21 as
                                ' 'row12^row13^2'. A new item gets '2' as the third part, and the
                                ' catalog edit code keeps an existing non-empty third part, so the
                                ' '2' survives later edits.
                                If DataGridView2.Rows(12).Cells(1).Value = vbNullString Then
                                    DataGridView2.Rows(12).Cells(1).Value = ""
                                End If
                                If DataGridView2.Rows(13).Cells(1).Value = vbNullString Then
                                    DataGridView2.Rows(13).Cells(1).Value = ""
                                End If
                                Try
                                    drr.Item(21) = DataGridView2.Rows(12).Cells(1).Value + "^" + DataGridView2.Rows(13).Cells(1).Value + "^" + "2"
                                Catch ex As Exception

                                End Try
                                ' STOICA is a shared value stored as it is. Column 23 takes the
                                ' text of ComboBox10, which also feeds the filter list
                                ' ToolStripComboBox4 below.
                                drr.Item(22) = STOICA 'стоица

                                drr.Item(23) = ComboBox10.Text

                                drr.Item(24) = ""

                                drr.Item(25) = ""
                                drr.Item(26) = ""
                                drr.Item(27) = ""
                                drr.Item(28) = ""
                                drr.Item(29) = ""
                                ' Adding the row comes before Update, which writes it to the
                                ' database. If Update throws, the Catch reports the failure and
                                ' leaves.
                                dtt.Rows.Add(drr)
                                Первоначальная_База.DataGridView2.DataSource = dtt
                                Первоначальная.daКаталог.Update(Первоначальная.dsКаталог.Tables(0))
                            Catch ex As Exception
                                MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                Exit Sub
                            End Try
                            ' Catalog items show the image and tooltip in column 7 of Каталог.DGV,
                            ' while poles use column 5. Column 2 gets the row-2 value here, where
                            ' the pole path puts the code.
                            Try 'мой ряд отображение 
                                Каталог.DGV.Rows.Add()
                                Каталог.DGV.Item(0, Каталог.DGV.Rows.Count - 1).Value = DataGridView2.Rows(0).Cells(1).Value
                                Каталог.DGV.Item(1, Каталог.DGV.Rows.Count - 1).Value = DataGridView2.Rows(1).Cells(1).Value
                                Каталог.DGV.Item(2, Каталог.DGV.Rows.Count - 1).Value = DataGridView2.Rows(2).Cells(1).Value

                                Каталог.DGV.Item(7, Каталог.DGV.Rows.Count - 1).Value = My.Resources.Плюс

                                Каталог.DGV.Item(7, Каталог.DGV.Rows.Count - 1).ToolTipText = ("Позиция добавлена пользователем!")
                            Catch ex As Exception
                            End Try

                            ' The item's row-2 value, category and ComboBox10 text are added to
                            ' the three filter lists on Каталог when missing, so each list holds
                            ' each text once. An empty row-2 value is skipped. Empty ComboBox10
                            ' text is still added.
                            Try
                                If DataGridView2.Rows(2).Cells(1).Value <> "" Then
                                    If Каталог.ToolStripComboBox2.Items.Contains(DataGridView2.Rows(2).Cells(1).Value) = False Then
                                        Каталог.ToolStripComboBox2.Items.Add(DataGridView2.Rows(2).Cells(1).Value)
                                    End If
                                End If
                                If Каталог.ToolStripComboBox3.Items.Contains(ComboBox1.Text) = False Then
                                    Каталог.ToolStripComboBox3.Items.Add(ComboBox1.Text)
                                End If
                                If Каталог.ToolStripComboBox4.Items.Contains(ComboBox10.Text) = False Then
                                    Каталог.ToolStripComboBox4.Items.Add(ComboBox10.Text)
                                End If
                            Catch ex As Exception

                            End Try
                            ' Каталог.KOLICHESTVO is called after the display row exists, as in
                            ' the pole path.
                            Try
                                Каталог.KOLICHESTVO()
                            Catch ex As Exception
                            End Try
                            ' The last row, the one just added, becomes current in Каталог.DGV.
                            ' The toast is nested inside this Try.
                            Try
                                Каталог.DGV.CurrentCell = Каталог.DGV(0, Каталог.DGV.Rows.Count - 1)

                                Try
                                    Dim toast1 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                                    toast1.Height = rng.Next(100, 100)
                                    toast1.Show()
                                Catch ex As Exception
                                End Try
                            Catch ex As Exception
                            End Try
                            ' These steps run even when selecting the new row or showing the toast
                            ' failed, since those calls sit in their own Try.
                            kof = 1
                            Me.Close()
                            gotovo = True
                            Exit Sub
                        Catch ex As Exception
                        End Try
                    End If
                End If
                'изменить
                If Каталог.DGV.Name = Каталог.DataGridView4.Name Then 'стойки
                    ' This branch edits an existing pole. The base row is written at index
                    ' Каталог.NomKatalog of Первоначальная_База.DataGridView4 and the display row
                    ' at Каталог.NomDGV of Каталог.DGV, so the two indices must refer to the same
                    ' item.
                    Try
                        ' Clearing CurrentCell commits any edit still open in the field list
                        ' before its values are checked.
                        DataGridView2.CurrentCell = Nothing
                        Try
                            ' The same five categories as for a new pole are allowed.
                            If ComboBox1.Text <> "Деревянные изделия" And ComboBox1.Text <> "Железобетонные элементы" And ComboBox1.Text <> "Металлические конструкции" And ComboBox1.Text <> "Материалы" And ComboBox1.Text <> "Сборочная конструкция" Then
                                MsgBox("Выбранная категория не соответствует стойке!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            If DataGridView2.Rows(0).Cells(1).Value = "" Or DataGridView2.Rows(1).Cells(1).Value = "" Then
                                MsgBox("Ячейка с маркой и типом стойки должны быть заполнены!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                Exit Sub
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            ' A match on the edited row itself is allowed, so a pole saved with an
                            ' unchanged mark and code passes. A match on any other row stops the
                            ' save.
                            For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1

                                If DataGridView2.Rows(0).Cells(1).Value = Первоначальная_База.DataGridView4.Item(1, i).Value And DataGridView2.Rows(9).Cells(1).Value = Первоначальная_База.DataGridView4.Item(11, i).Value Then
                                    If i <> Каталог.NomKatalog Then
                                        MsgBox("Такая позиция уже существует в КАТАЛОГЕ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        Exit Sub
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' Nothing cells become empty strings before they are copied and joined.
                        Try
                            For i = 0 To DataGridView2.Rows.Count - 1
                                If DataGridView2.Rows(i).Cells(1).Value = vbNullString Then
                                    DataGridView2.Rows(i).Cells(1).Value = ""
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' pozcod is the old key 'mark*code', read before the row is overwritten.
                        ' It is later compared with the new key to decide whether references need
                        ' rewriting, for example 'M1*100' changed to 'M2*100'.
                        Dim pozcod As String = ""
                        ' Values go straight into the cells of the bound grid. EndCurrentEdit on
                        ' the binding context of its DataSource commits the pending edit to the
                        ' underlying row before daСтойка.Update sends it to the database.
                        Try
                            pozcod = Первоначальная_База.DataGridView4.Item(1, Каталог.NomKatalog).Value + "*" + Первоначальная_База.DataGridView4.Item(11, Каталог.NomKatalog).Value
                            Первоначальная_База.DataGridView4.Item(1, Каталог.NomKatalog).Value = DataGridView2.Rows(0).Cells(1).Value 'марка
                            Первоначальная_База.DataGridView4.Item(2, Каталог.NomKatalog).Value = DataGridView2.Rows(1).Cells(1).Value 'тип
                            Первоначальная_База.DataGridView4.Item(3, Каталог.NomKatalog).Value = DataGridView2.Rows(2).Cells(1).Value 'длина
                            Первоначальная_База.DataGridView4.Item(4, Каталог.NomKatalog).Value = DataGridView2.Rows(3).Cells(1).Value 'длина расчет.
                            Первоначальная_База.DataGridView4.Item(5, Каталог.NomKatalog).Value = DataGridView2.Rows(4).Cells(1).Value 'направление
                            Первоначальная_База.DataGridView4.Item(6, Каталог.NomKatalog).Value = DataGridView2.Rows(5).Cells(1).Value 'расчетная нагрузка
                            Первоначальная_База.DataGridView4.Item(7, Каталог.NomKatalog).Value = DataGridView2.Rows(6).Cells(1).Value + "^" + DataGridView2.Rows(7).Cells(1).Value 'обозначение продукции
                            ' A '2' marks a pole added by the user and is kept. Any other value
                            ' becomes '1'.
                            If Первоначальная_База.DataGridView4.Item(8, Каталог.NomKatalog).Value <> "2" Then
                                Первоначальная_База.DataGridView4.Item(8, Каталог.NomKatalog).Value = "1" 'Основная/непосредственная
                            End If

                            Первоначальная_База.DataGridView4.Item(9, Каталог.NomKatalog).Value = "" 'Номера групп однотипных стоек
                            Первоначальная_База.DataGridView4.Item(10, Каталог.NomKatalog).Value = ComboBox1.Text 'Категория(мой ряд)   
                            Первоначальная_База.DataGridView4.Item(11, Каталог.NomKatalog).Value = DataGridView2.Rows(9).Cells(1).Value 'Код
                            Первоначальная_База.DataGridView4.Item(12, Каталог.NomKatalog).Value = DataGridView2.Rows(8).Cells(1).Value 'Единица измерения
                            Первоначальная_База.DataGridView4.Item(13, Каталог.NomKatalog).Value = "" 'Собственный вес 
                            Первоначальная_База.DataGridView4.Item(14, Каталог.NomKatalog).Value = "" 'Возможность замены
                            Первоначальная_База.DataGridView4.Item(15, Каталог.NomKatalog).Value = "" 'Замена позиции
                            Первоначальная_База.DataGridView4.Item(16, Каталог.NomKatalog).Value = "" 'Отвечал
                            Первоначальная_База.DataGridView4.Item(17, Каталог.NomKatalog).Value = "" 'Отвечал
                            Первоначальная_База.DataGridView4.Item(18, Каталог.NomKatalog).Value = "" 'Объединение в прайсах
                            Первоначальная_База.DataGridView4.Item(19, Каталог.NomKatalog).Value = "" 'Продолжительность поставок
                            Первоначальная_База.DataGridView4.Item(20, Каталог.NomKatalog).Value = "" 'Номер паспорта
                            Первоначальная_База.DataGridView4.Item(21, Каталог.NomKatalog).Value = "" 'Номер чертежа
                            Первоначальная_База.DataGridView4.Item(22, Каталог.NomKatalog).Value = "" 'Номер группы сертификации
                            Первоначальная_База.BindingContext(Первоначальная_База.DataGridView4.DataSource).EndCurrentEdit()
                            Первоначальная.daСтойка.Update(Первоначальная.dsСтойка.Tables(0))
                        Catch ex As Exception
                            MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            Exit Sub
                        End Try
                        ' References are rewritten only when the key actually changed. Column 4 of
                        ' Первоначальная_База.DataGridView3 holds a '^' list of 'mark*code' keys,
                        ' and each entry equal to the old key is replaced. With old 'M1*100' and
                        ' new 'M2*100', 'M1*100^K*7' becomes 'M2*100^K*7'.
                        If DataGridView2.Rows(0).Cells(1).Value + "*" + DataGridView2.Rows(9).Cells(1).Value <> pozcod Then
                            Try
                                Dim mf = 0
                                For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                    ' Contains only decides which rows to look at. The loop below
                                    ' replaces whole entries, so an entry such as 'XM1*100', which
                                    ' merely contains the old key, stays the same.
                                    If Первоначальная_База.DataGridView3.Item(4, i).Value.Contains(pozcod) Then
                                        Try
                                            Dim pozza() As String = CType(Первоначальная_База.DataGridView3.Item(4, i).Value, String).Split("^")
                                            Dim poz = ""
                                            ' The list is rebuilt entry by entry in the original
                                            ' order, with '^' put only between entries, so the
                                            ' number of entries does not change.
                                            For j = 0 To pozza.Length - 1
                                                If j = 0 Then
                                                    If pozza(j) = pozcod Then
                                                        poz = DataGridView2.Rows(0).Cells(1).Value + "*" + DataGridView2.Rows(9).Cells(1).Value
                                                    Else
                                                        poz = pozza(j)
                                                    End If

                                                Else
                                                    If pozza(j) = pozcod Then
                                                        poz = poz + "^" + DataGridView2.Rows(0).Cells(1).Value + "*" + DataGridView2.Rows(9).Cells(1).Value
                                                    Else
                                                        poz = poz + "^" + pozza(j)
                                                    End If
                                                End If

                                            Next
                                            ' mf records that at least one row changed, so the
                                            ' opora adapter is called only when there is something
                                            ' to save.
                                            mf = 1
                                            Первоначальная_База.DataGridView3.Item(4, i).Value = poz
                                            Try
                                                ' Column 25 of a changed row becomes '1' when it is
                                                ' DBNull or empty. A value already there is kept.
                                                If Первоначальная_База.DataGridView3.Item(25, i).Value IsNot System.DBNull.Value Then
                                                    If Первоначальная_База.DataGridView3.Item(25, i).Value = "" Then
                                                        Первоначальная_База.DataGridView3.Item(25, i).Value = "1"
                                                    End If
                                                Else
                                                    Первоначальная_База.DataGridView3.Item(25, i).Value = "1"
                                                End If

                                            Catch ex As Exception

                                            End Try
                                        Catch ex As Exception

                                        End Try
                                    End If
                                Next
                                If mf = 1 Then
                                    Первоначальная_База.BindingContext(Первоначальная_База.DataGridView3.DataSource).EndCurrentEdit()
                                    Первоначальная.daОпора.Update(Первоначальная.dsОпора.Tables(0))
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        Try
                            Каталог.DGV.Item(0, Каталог.NomDGV).Value = DataGridView2.Rows(0).Cells(1).Value 'марка
                            Каталог.DGV.Item(1, Каталог.NomDGV).Value = DataGridView2.Rows(1).Cells(1).Value 'тип
                            Каталог.DGV.Item(2, Каталог.NomDGV).Value = DataGridView2.Rows(9).Cells(1).Value
                            ' A pole added by the user keeps its plus image. Any other edited pole
                            ' gets the edited image and tooltip in column 5.
                            If Каталог.DGV.Item(5, Каталог.NomDGV).ToolTipText <> "Позиция добавлена пользователем!" Then
                                Каталог.DGV.Item(5, Каталог.NomDGV).Value = My.Resources.Неравно 'картинка
                                Каталог.DGV.Item(5, Каталог.NomDGV).ToolTipText = ("Позиция отредактирована пользователем!")
                            End If
                        Catch ex As Exception
                        End Try
                        ' The steps run in the same order as on the other paths. gotovo is set
                        ' last inside this Try, so the Finally keeps the toolbar in its saved
                        ' state.
                        kof = 1
                        Me.Close()
                        Try
                            Dim toast1 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                            toast1.Height = rng.Next(100, 100)
                            toast1.Show()
                        Catch ex As Exception
                        End Try
                        gotovo = True
                    Catch ex As Exception
                    End Try
                Else 'Каталог - записи 
                    ' This branch edits an existing catalog item. Clearing CurrentCell commits
                    ' open edits in all three grids. The checks match the create path, except that
                    ' a match on the edited row is allowed.
                    DataGridView1.CurrentCell = Nothing
                    DataGridView2.CurrentCell = Nothing
                    DataGridView3.CurrentCell = Nothing
                    If ComboBox1.Text = "" Then
                        MsgBox("Выберите категорию!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
                    End If
                    Try
                        ' As on create, row-2 values of either reserved text are refused after
                        ' lower-casing.
                        If DataGridView2.Rows(2).Cells(1).Value.ToString.ToLower = "нилед" Or DataGridView2.Rows(2).Cells(1).Value.ToString.ToLower = "вк" Then
                            MsgBox("Арматуру НИЛЕД/ВК добавить/редактировать НЕЛЬЗЯ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        If DataGridView2.Rows(0).Cells(1).Value = "" Then
                            MsgBox("Ячейка с позицией должна быть заполнена!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1

                            If DataGridView2.Rows(0).Cells(1).Value = Первоначальная_База.DataGridView2.Item(1, i).Value _
                               And DataGridView2.Rows(2).Cells(1).Value = Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                ' The edited row may match itself, so a save that keeps both key
                                ' halves passes.
                                If i <> Каталог.NomKatalog Then
                                    MsgBox("Такая позиция уже существует в КАТАЛОГЕ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")

                                    Exit Sub
                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    Try
                        ' The unit whitelist is the same as on create. An invalid value is cleared
                        ' before the message.
                        If (DataGridView2.Rows(8).Cells(1).Value <> "компл." And DataGridView2.Rows(8).Cells(1).Value <> "шт." And DataGridView2.Rows(8).Cells(1).Value <> "м" And DataGridView2.Rows(8).Cells(1).Value <> "кг" And DataGridView2.Rows(8).Cells(1).Value <> "м2" And DataGridView2.Rows(8).Cells(1).Value <> "м3" And DataGridView2.Rows(8).Cells(1).Value <> "м²" And DataGridView2.Rows(8).Cells(1).Value <> "м³") Then
                            DataGridView2.Rows(8).Cells(1).Value = ""
                            MsgBox("Выберите единицу измерения из значений: шт., кг, м, м2, м3, компл.!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            Exit Sub
                        End If

                    Catch ex As Exception

                    End Try
                    Try
                        ' The same cleanup as on create: Nothing becomes empty text, and rows of
                        ' DataGridView1 whose two cells are both empty are removed.
                        For i = 0 To DataGridView2.Rows.Count - 1
                            If DataGridView2.Rows(i).Cells(1).Value = vbNullString Then
                                DataGridView2.Rows(i).Cells(1).Value = ""
                            End If
                        Next
                        For i = 0 To DataGridView1.Rows.Count - 1
                            If DataGridView1.Rows(i).Cells(1).Value = vbNullString Then
                                DataGridView1.Rows(i).Cells(1).Value = ""
                            End If
                            If DataGridView1.Rows(i).Cells(0).Value = vbNullString Then
                                DataGridView1.Rows(i).Cells(0).Value = ""
                            End If
                            If DataGridView1.Rows(i).Cells(0).Value = "" And DataGridView1.Rows(i).Cells(1).Value = "" Then
                                DataGridView1.Rows.RemoveAt(i)
                            End If
                        Next


                    Catch ex As Exception

                    End Try
                    ' This is the same replacement check as on create. The base grid still holds
                    ' the values from before this save, so row 11 is checked against those names.
                    Try
                        'виртуальная база(Каталог) на обновл
                        If DataGridView2.Rows(11).Cells(1).Value <> "" Then : Dim flag = 0
                            For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                If Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(10, i).Value = DataGridView2.Rows(11).Cells(1).Value Then

                                    flag = 1 : Exit For
                                End If
                            Next
                            If flag = 0 Then
                                MsgBox("В ячейке <Позиция заменена на...> выставлена несуществующая позиция!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                Exit Sub
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    ' Both old keys are read before the row is overwritten. pozcod joins mark and
                    ' row-2 value with "*" ("A*B") and tells whether the key changed. pozvv joins
                    ' them with a space ("A B"), as the poles' specifications (Первоначальная_База.DataGridView3)
                    ' and columns 14 and 20 of the catalog rows name the item, and is looked up there.
                    Dim pozcod As String = "", pozvv As String = ""
                    Try
                        ' The base row at Каталог.NomKatalog is overwritten field by field in the
                        ' same column layout as a new row. The whole block is one Try, so a throw
                        ' before daКаталог.Update ends the save with the error message.
                        pozcod = Первоначальная_База.DataGridView2.Item(1, Каталог.NomKatalog).Value + "*" + Первоначальная_База.DataGridView2.Item(10, Каталог.NomKatalog).Value
                        pozvv = Первоначальная_База.DataGridView2.Item(1, Каталог.NomKatalog).Value + " " + Первоначальная_База.DataGridView2.Item(10, Каталог.NomKatalog).Value
                        Первоначальная_База.DataGridView2.Item(1, Каталог.NomKatalog).Value = DataGridView2.Rows(0).Cells(1).Value
                        Первоначальная_База.DataGridView2.Item(2, Каталог.NomKatalog).Value = DataGridView2.Rows(1).Cells(1).Value
                        Первоначальная_База.DataGridView2.Item(3, Каталог.NomKatalog).Value = DataGridView2.Rows(3).Cells(1).Value
                        Первоначальная_База.DataGridView2.Item(4, Каталог.NomKatalog).Value = DataGridView2.Rows(4).Cells(1).Value
                        Первоначальная_База.DataGridView2.Item(5, Каталог.NomKatalog).Value = DataGridView2.Rows(5).Cells(1).Value
                        Первоначальная_База.DataGridView2.Item(6, Каталог.NomKatalog).Value = ComboBox1.Text 'мой ряд 
                        ' Lists from DataGridView1 are joined exactly as on create, for example
                        ' 'a^b' and 'x^y'.
                        Dim katstape As String = "", katvideo As String = ""
                        Try
                            For i = 0 To DataGridView1.Rows.Count - 1
                                If i = 0 Then
                                    katstape = DataGridView1.Rows(i).Cells(0).Value
                                    katvideo = DataGridView1.Rows(i).Cells(1).Value
                                Else
                                    katstape = katstape + "^" + DataGridView1.Rows(i).Cells(0).Value
                                    katvideo = katvideo + "^" + DataGridView1.Rows(i).Cells(1).Value
                                End If
                            Next

                        Catch ex As Exception

                        End Try
                        Первоначальная_База.DataGridView2.Item(7, Каталог.NomKatalog).Value = "" 'объединение
                        Первоначальная_База.DataGridView2.Item(8, Каталог.NomKatalog).Value = katstape
                        Первоначальная_База.DataGridView2.Item(9, Каталог.NomKatalog).Value = katvideo
                        Первоначальная_База.DataGridView2.Item(10, Каталог.NomKatalog).Value = DataGridView2.Rows(2).Cells(1).Value

                        Первоначальная_База.DataGridView2.Item(11, Каталог.NomKatalog).Value = ""
                        ' The picture is copied with the same naming rule as for a new item. When
                        ' kartinka is empty, column 11 keeps the empty value written on the line
                        ' above.
                        Try
                            If kartinka <> "" And kartinka <> Nothing Then
                                If IO.File.Exists(put & My.Computer.FileSystem.GetName(kartinka)) Then
                                    Dim j = 1
                                    Dim kartno As String = My.Computer.FileSystem.GetName(kartinka)

                                    Do While IO.File.Exists(put & My.Computer.FileSystem.GetName(kartno))
                                        kartno = j & My.Computer.FileSystem.GetName(kartinka)
                                        j = j + 1
                                    Loop
                                    IO.File.Copy(kartinka, put & kartno)
                                    Первоначальная_База.DataGridView2.Item(11, Каталог.NomKatalog).Value = My.Computer.FileSystem.GetName(put & kartno)
                                Else
                                    IO.File.Copy(kartinka, put & My.Computer.FileSystem.GetName(kartinka), True)
                                    Первоначальная_База.DataGridView2.Item(11, Каталог.NomKatalog).Value = My.Computer.FileSystem.GetName(kartinka)
                                End If
                                kartinka = ""
                            End If
                        Catch ex As Exception

                        End Try
                        Первоначальная_База.DataGridView2.Item(12, Каталог.NomKatalog).Value = DataGridView2.Rows(7).Cells(1).Value
                        Первоначальная_База.DataGridView2.Item(13, Каталог.NomKatalog).Value = DataGridView2.Rows(8).Cells(1).Value

                        Первоначальная_База.DataGridView2.Item(14, Каталог.NomKatalog).Value = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                        ' The analog rule is the same as on create: the item's own name is put in
                        ' front of ANALOG unless ANALOG already contains it.
                        Try ' аналоги
                            If ANALOG <> "" Then
                                If ANALOG.Contains(DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value) = False Then
                                    Первоначальная_База.DataGridView2.Item(14, Каталог.NomKatalog).Value = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value + "^" + ANALOG
                                Else
                                    Первоначальная_База.DataGridView2.Item(14, Каталог.NomKatalog).Value = ANALOG
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        Первоначальная_База.DataGridView2.Item(15, Каталог.NomKatalog).Value = DataGridView2.Rows(6).Cells(1).Value

                        Первоначальная_База.DataGridView2.Item(16, Каталог.NomKatalog).Value = MAGIS

                        Первоначальная_База.DataGridView2.Item(17, Каталог.NomKatalog).Value = OTVETV
                        ' Column 18 follows the same rule as on create: '^' between rows 9 and 10,
                        ' or empty when both are empty.
                        If DataGridView2.Rows(9).Cells(1).Value = "" And DataGridView2.Rows(10).Cells(1).Value = "" Then
                            Первоначальная_База.DataGridView2.Item(18, Каталог.NomKatalog).Value = ""
                        Else
                            Первоначальная_База.DataGridView2.Item(18, Каталог.NomKatalog).Value = DataGridView2.Rows(9).Cells(1).Value + "^" + DataGridView2.Rows(10).Cells(1).Value
                        End If

                        Первоначальная_База.DataGridView2.Item(19, Каталог.NomKatalog).Value = DataGridView2.Rows(11).Cells(1).Value
                        Первоначальная_База.DataGridView2.Item(20, Каталог.NomKatalog).Value = ""
                        ' Column 20 is rebuilt from DataGridView3 in the same 'c0*c1*c2' format
                        ' joined by '^', skipping incomplete rows.
                        Try
                            Dim stoicass As String = "", ii As Integer = 0
                            For i = 0 To DataGridView3.Rows.Count - 1
                                If DataGridView3.Rows(i).Cells(0).Value <> "" And DataGridView3.Rows(i).Cells(1).Value <> "" _
                            And DataGridView3.Rows(i).Cells(2).Value <> "" Then

                                    If ii = 0 Then
                                        stoicass = DataGridView3.Rows(i).Cells(0).Value + "*" + DataGridView3.Rows(i).Cells(1).Value + "*" + DataGridView3.Rows(i).Cells(2).Value
                                        ii = 1
                                    Else
                                        stoicass = stoicass + "^" + DataGridView3.Rows(i).Cells(0).Value + "*" + DataGridView3.Rows(i).Cells(1).Value + "*" + DataGridView3.Rows(i).Cells(2).Value
                                    End If
                                End If
                            Next
                            Первоначальная_База.DataGridView2.Item(20, Каталог.NomKatalog).Value = stoicass
                        Catch ex As Exception

                        End Try
                        If DataGridView2.Rows(12).Cells(1).Value = vbNullString Then
                            DataGridView2.Rows(12).Cells(1).Value = ""
                        End If
                        If DataGridView2.Rows(13).Cells(1).Value = vbNullString Then
                            DataGridView2.Rows(13).Cells(1).Value = ""
                        End If
                        ' Column 21 is rebuilt as 'row12^row13^flag'. The flag is the stored third
                        ' part when the stored value has exactly three '^' parts and the third is
                        ' not empty; otherwise it is '1'. Stored 'a^b^2' with rows 'x' and 'y'
                        ' gives 'x^y^2', while stored 'a^b' or DBNull gives 'x^y^1'.
                        Try
                            If Первоначальная_База.DataGridView2.Item(21, Каталог.NomKatalog).Value IsNot System.DBNull.Value Then
                                If Первоначальная_База.DataGridView2.Item(21, Каталог.NomKatalog).Value = "" Then
                                    Первоначальная_База.DataGridView2.Item(21, Каталог.NomKatalog).Value = DataGridView2.Rows(12).Cells(1).Value + "^" + DataGridView2.Rows(13).Cells(1).Value + "^" + "1"
                                Else
                                    Dim arrchertez() As String = CType(Первоначальная_База.DataGridView2.Item(21, Каталог.NomKatalog).Value, String).Split("^")
                                    If arrchertez.Length = 3 Then
                                        If arrchertez(2) = "" Then
                                            Первоначальная_База.DataGridView2.Item(21, Каталог.NomKatalog).Value = DataGridView2.Rows(12).Cells(1).Value + "^" + DataGridView2.Rows(13).Cells(1).Value + "^" + "1"
                                        Else
                                            Первоначальная_База.DataGridView2.Item(21, Каталог.NomKatalog).Value = DataGridView2.Rows(12).Cells(1).Value + "^" + DataGridView2.Rows(13).Cells(1).Value + "^" + arrchertez(2)

                                        End If
                                    Else
                                        Первоначальная_База.DataGridView2.Item(21, Каталог.NomKatalog).Value = DataGridView2.Rows(12).Cells(1).Value + "^" + DataGridView2.Rows(13).Cells(1).Value + "^" + "1"

                                    End If
                                End If
                            Else
                                Первоначальная_База.DataGridView2.Item(21, Каталог.NomKatalog).Value = DataGridView2.Rows(12).Cells(1).Value + "^" + DataGridView2.Rows(13).Cells(1).Value + "^" + "1"

                            End If
                        Catch ex As Exception

                        End Try
                        Первоначальная_База.DataGridView2.Item(22, Каталог.NomKatalog).Value = STOICA 'стоица

                        Первоначальная_База.DataGridView2.Item(23, Каталог.NomKatalog).Value = ComboBox10.Text

                        Первоначальная_База.DataGridView2.Item(24, Каталог.NomKatalog).Value = ""

                        Первоначальная_База.DataGridView2.Item(25, Каталог.NomKatalog).Value = ""
                        Первоначальная_База.DataGridView2.Item(26, Каталог.NomKatalog).Value = ""
                        Первоначальная_База.DataGridView2.Item(27, Каталог.NomKatalog).Value = ""
                        Первоначальная_База.DataGridView2.Item(28, Каталог.NomKatalog).Value = ""
                        Первоначальная_База.DataGridView2.Item(29, Каталог.NomKatalog).Value = ""
                        Первоначальная_База.BindingContext(Первоначальная_База.DataGridView2.DataSource).EndCurrentEdit()
                        Первоначальная.daКаталог.Update(Первоначальная.dsКаталог.Tables(0))
                    Catch ex As Exception
                        MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
                    End Try

                    ' The keys are compared with '*' like pozcod, so a change in either half
                    ' starts the rewrite of references to the old name pozvv, first in the opora
                    ' table and then in other catalog rows.
                    If DataGridView2.Rows(0).Cells(1).Value + "*" + DataGridView2.Rows(2).Cells(1).Value <> pozcod Then
                        'Первоначальная_опора 
                        Try
                            ' Column 12 holds '^' groups of names separated by '*'. Each name
                            ' equal to pozvv becomes the new name, so with 'A B' renamed to 'A2
                            ' B', 'A B*C D^E F^^' gives 'A2 B*C D^E F^^'. Only groups 0 to 3 are
                            ' written back. The opora table is saved after the loop whether or not
                            ' a row changed.
                            For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(12, i).Value.Contains(pozvv) Then
                                    Try
                                        Dim pozza() As String = CType(Первоначальная_База.DataGridView3.Item(12, i).Value, String).Split("^")
                                        For j = 0 To pozza.Length - 1
                                            ' Within one group, every '*' part is compared with
                                            ' pozvv as a whole, and the parts are rejoined in
                                            ' their original order.
                                            Dim pozz() As String = pozza(j).Split("*")
                                            Dim pozi = ""
                                            For k = 0 To pozz.Length - 1
                                                If k = 0 Then
                                                    If pozz(k) = pozvv Then
                                                        pozi = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                                    Else
                                                        pozi = pozz(k)
                                                    End If

                                                Else
                                                    If pozz(k) = pozvv Then
                                                        pozi = pozi + "*" + DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                                    Else
                                                        pozi = pozi + "*" + pozz(k)
                                                    End If
                                                End If

                                            Next
                                            ' The rebuilt group replaces the old one in place in
                                            ' the array before the groups are rejoined.
                                            pozza(j) = pozi
                                        Next
                                        Первоначальная_База.DataGridView3.Item(12, i).Value = pozza(0) + "^" + pozza(1) + "^" + pozza(2) + "^" + pozza(3)

                                        Try


                                            ' As in the pole path, column 25 of a changed row
                                            ' becomes '1' when it is DBNull or empty.
                                            If Первоначальная_База.DataGridView3.Item(25, i).Value IsNot System.DBNull.Value Then
                                                If Первоначальная_База.DataGridView3.Item(25, i).Value = "" Then
                                                    Первоначальная_База.DataGridView3.Item(25, i).Value = "1"
                                                End If
                                            Else
                                                Первоначальная_База.DataGridView3.Item(25, i).Value = "1"
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    Catch ex As Exception

                                    End Try
                                End If
                                ' Columns 16 and 24 are joined without a separator and handled as
                                ' one '*' list. After renaming, the whole list is stored in column
                                ' 16 and column 24 is cleared. With column 16 'A B*C D' and column
                                ' 24 empty, the rename gives 'A2 B*C D' in column 16.
                                Dim ch As String = Первоначальная_База.DataGridView3.Item(16, i).Value + Первоначальная_База.DataGridView3.Item(24, i).Value
                                If ch.Contains(pozvv) Then
                                    Try
                                        Dim pozz() As String = ch.Split("*")
                                        Dim pozi = ""
                                        For k = 0 To pozz.Length - 1
                                            If k = 0 Then
                                                If pozz(k) = pozvv Then
                                                    pozi = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                                Else
                                                    pozi = pozz(k)
                                                End If

                                            Else
                                                If pozz(k) = pozvv Then
                                                    pozi = pozi + "*" + DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                                Else
                                                    pozi = pozi + "*" + pozz(k)
                                                End If
                                            End If

                                        Next
                                        Первоначальная_База.DataGridView3.Item(16, i).Value = pozi
                                        Первоначальная_База.DataGridView3.Item(24, i).Value = ""
                                        Try


                                            If Первоначальная_База.DataGridView3.Item(25, i).Value IsNot System.DBNull.Value Then
                                                If Первоначальная_База.DataGridView3.Item(25, i).Value = "" Then
                                                    Первоначальная_База.DataGridView3.Item(25, i).Value = "1"
                                                End If
                                            Else
                                                Первоначальная_База.DataGridView3.Item(25, i).Value = "1"
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Catch ex As Exception

                                    End Try
                                End If
                            Next
                            Первоначальная_База.BindingContext(Первоначальная_База.DataGridView3.DataSource).EndCurrentEdit()
                            Первоначальная.daОпора.Update(Первоначальная.dsОпора.Tables(0))
                        Catch ex As Exception

                        End Try

                        ' All base catalog rows are walked to rename pozvv in their analog lists
                        ' (column 14) and in their column 20 lists. mf is set on any change and
                        ' decides whether daКаталог.Update runs after the loop.
                        Try
                            Dim mf = 0
                            For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                'Если не пусто и не этот кадастр
                                If Первоначальная_База.DataGridView2.Item(14, i).Value IsNot System.DBNull.Value And i <> Каталог.NomKatalog Then
                                    ' Column 14 is a '^' list of names, and only entries exactly
                                    ' equal to pozvv are replaced: 'X Y^A B' becomes 'X Y^A2 B'.
                                    ' The edited row is skipped here, because its analog list was
                                    ' just rebuilt from the form.
                                    If Первоначальная_База.DataGridView2.Item(14, i).Value.Contains(pozvv) Then
                                        Try
                                            Dim pozza() As String = CType(Первоначальная_База.DataGridView2.Item(14, i).Value, String).Split("^")
                                            Dim poz = ""
                                            For j = 0 To pozza.Length - 1
                                                If j = 0 Then
                                                    If pozza(j) = pozvv Then
                                                        poz = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                                    Else
                                                        poz = pozza(j)
                                                    End If
                                                Else
                                                    If pozza(j) = pozvv Then
                                                        poz = poz + "^" + DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                                    Else
                                                        poz = poz + "^" + pozza(j)
                                                    End If
                                                End If

                                            Next
                                            Первоначальная_База.DataGridView2.Item(14, i).Value = poz
                                            ' mf is set as soon as a column 14 list is rewritten,
                                            ' before column 21 is touched.
                                            mf = 1
                                            Try


                                                ' Column 21 of each renamed row is kept as three "^"
                                                ' parts with a non-empty third part. Examples: ""
                                                ' or null becomes "^^1". "a^b" and "a^b^" become "a^b^1".
                                                ' "a^b^2" is left as is. "a" or "a^b^c^d" becomes
                                                ' "a^^1".
                                                If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot System.DBNull.Value Then
                                                    If Первоначальная_База.DataGridView2.Item(21, i).Value = "" Then
                                                        Первоначальная_База.DataGridView2.Item(21, i).Value = "^^1"
                                                    Else
                                                        Dim arrchertez() As String = CType(Первоначальная_База.DataGridView2.Item(21, i).Value, String).Split("^")
                                                        If arrchertez.Length = 2 Or arrchertez.Length = 3 Then
                                                            If arrchertez.Length = 2 OrElse arrchertez(2) = "" Then
                                                                Первоначальная_База.DataGridView2.Item(21, i).Value = arrchertez(0) + "^" + arrchertez(1) + "^" + "1"
                                                            Else
                                                                Первоначальная_База.DataGridView2.Item(21, i).Value = arrchertez(0) + "^" + arrchertez(1) + "^" + arrchertez(2)
                                                            End If
                                                        Else
                                                            Первоначальная_База.DataGridView2.Item(21, i).Value = arrchertez(0) + "^" + "^" + "1"

                                                        End If
                                                    End If
                                                Else
                                                    Первоначальная_База.DataGridView2.Item(21, i).Value = "^^1"

                                                End If
                                            Catch ex As Exception

                                            End Try
                                            Try
                                                ' This finds the row of Каталог.DataGridView3 whose
                                                ' name (column 0, a space, column 2) equals this
                                                ' base row's position and row-2 value. That row is
                                                ' marked as edited unless the user added it. The
                                                ' search stops at the first match.
                                                For rr = 0 To Каталог.DataGridView3.RowCount - 1
                                                    If Каталог.DataGridView3.Item(0, rr).Value + " " + Каталог.DataGridView3.Item(2, rr).Value = Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                                        If Каталог.DataGridView3.Item(7, rr).ToolTipText <> "Позиция добавлена пользователем!" Then
                                                            Каталог.DataGridView3.Item(7, rr).Value = My.Resources.Неравно 'картинка
                                                            Каталог.DataGridView3.Item(7, rr).ToolTipText = ("Позиция отредактирована пользователем!")
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Catch ex As Exception

                                            End Try
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If


                                ' Column 20 entries are 'name*x*y' triples joined by '^'. Every
                                ' '*' part equal to pozvv is replaced: 'A B*1*2^C D*3*4' becomes
                                ' 'A2 B*1*2^C D*3*4'. Unlike column 14, this pass also covers the
                                ' edited row.
                                If Первоначальная_База.DataGridView2.Item(20, i).Value IsNot System.DBNull.Value Then
                                    If Первоначальная_База.DataGridView2.Item(20, i).Value.Contains(pozvv) Then
                                        Try
                                            Dim pozza() As String = CType(Первоначальная_База.DataGridView2.Item(20, i).Value, String).Split("^")
                                            For j = 0 To pozza.Length - 1
                                                Dim pozz() As String = pozza(j).Split("*")
                                                Dim pozi = ""
                                                For k = 0 To pozz.Length - 1
                                                    If k = 0 Then
                                                        If pozz(k) = pozvv Then
                                                            pozi = DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                                        Else
                                                            pozi = pozz(k)
                                                        End If

                                                    Else
                                                        If pozz(k) = pozvv Then
                                                            pozi = pozi + "*" + DataGridView2.Rows(0).Cells(1).Value + " " + DataGridView2.Rows(2).Cells(1).Value
                                                        Else
                                                            pozi = pozi + "*" + pozz(k)
                                                        End If
                                                    End If

                                                Next
                                                pozza(j) = pozi
                                            Next
                                            ' stt rejoins every group with '^', so here, unlike
                                            ' column 12, the number of groups is kept whatever it
                                            ' is.
                                            Dim stt = ""
                                            For j = 0 To pozza.Length - 1
                                                If j = 0 Then
                                                    stt = pozza(0)
                                                Else
                                                    stt = stt + "^" + pozza(j)
                                                End If
                                            Next
                                            Первоначальная_База.DataGridView2.Item(20, i).Value = stt
                                            ' A change in column 20 also sets mf, so either kind
                                            ' of rewrite leads to one save after the loop.
                                            mf = 1
                                            Try


                                                ' Column 21 of this row is normalised by the same
                                                ' rules as in the column 14 pass.
                                                If Первоначальная_База.DataGridView2.Item(21, i).Value IsNot System.DBNull.Value Then
                                                    If Первоначальная_База.DataGridView2.Item(21, i).Value = "" Then
                                                        Первоначальная_База.DataGridView2.Item(21, i).Value = "^^1"
                                                    Else
                                                        Dim arrchertez() As String = CType(Первоначальная_База.DataGridView2.Item(21, i).Value, String).Split("^")
                                                        If arrchertez.Length = 2 Or arrchertez.Length = 3 Then
                                                            If arrchertez.Length = 2 OrElse arrchertez(2) = "" Then
                                                                Первоначальная_База.DataGridView2.Item(21, i).Value = arrchertez(0) + "^" + arrchertez(1) + "^" + "1"
                                                            Else
                                                                Первоначальная_База.DataGridView2.Item(21, i).Value = arrchertez(0) + "^" + arrchertez(1) + "^" + arrchertez(2)
                                                            End If
                                                        Else
                                                            Первоначальная_База.DataGridView2.Item(21, i).Value = arrchertez(0) + "^" + "^" + "1"

                                                        End If
                                                    End If
                                                Else
                                                    Первоначальная_База.DataGridView2.Item(21, i).Value = "^^1"

                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' The referring item in Каталог.DataGridView3 is
                                            ' marked as edited, in the same way as in the column
                                            ' 14 pass.
                                            Try
                                                For rr = 0 To Каталог.DataGridView3.RowCount - 1
                                                    If Каталог.DataGridView3.Item(0, rr).Value + " " + Каталог.DataGridView3.Item(2, rr).Value = Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(10, i).Value Then
                                                        If Каталог.DataGridView3.Item(7, rr).ToolTipText <> "Позиция добавлена пользователем!" Then
                                                            Каталог.DataGridView3.Item(7, rr).Value = My.Resources.Неравно 'картинка
                                                            Каталог.DataGridView3.Item(7, rr).ToolTipText = ("Позиция отредактирована пользователем!")
                                                        End If
                                                        Exit For
                                                    End If
                                                Next
                                            Catch ex As Exception

                                            End Try
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If


                            Next
                            ' The catalog table is saved once, and only if another row was
                            ' changed. The edited row itself was already saved above.
                            If mf = 1 Then
                                Первоначальная_База.BindingContext(Первоначальная_База.DataGridView2.DataSource).EndCurrentEdit()
                                Первоначальная.daКаталог.Update(Первоначальная.dsКаталог.Tables(0))

                            End If


                        Catch ex As Exception

                        End Try
                    End If
                    ' The row of Каталог.DGV at NomDGV is refreshed with the new position, type
                    ' and row-2 value. Catalog items keep their image in column 7.
                    Try
                        Каталог.DGV.Item(0, Каталог.NomDGV).Value = DataGridView2.Rows(0).Cells(1).Value 'марка
                        Каталог.DGV.Item(1, Каталог.NomDGV).Value = DataGridView2.Rows(1).Cells(1).Value 'тип
                        Каталог.DGV.Item(2, Каталог.NomDGV).Value = DataGridView2.Rows(2).Cells(1).Value
                        ' An item added by the user keeps its plus image. Any other edited item
                        ' gets the edited image and tooltip.
                        If Каталог.DGV.Item(7, Каталог.NomDGV).ToolTipText <> "Позиция добавлена пользователем!" Then
                            Каталог.DGV.Item(7, Каталог.NomDGV).Value = My.Resources.Неравно 'картинка
                            Каталог.DGV.Item(7, Каталог.NomDGV).ToolTipText = ("Позиция отредактирована пользователем!")
                        End If
                    Catch ex As Exception
                    End Try

                    ' On edit, only ToolStripComboBox2 and ToolStripComboBox3 receive missing
                    ' values. Empty row-2 values are skipped.
                    Try
                        If DataGridView2.Rows(2).Cells(1).Value <> "" Then
                            If Каталог.ToolStripComboBox2.Items.Contains(DataGridView2.Rows(2).Cells(1).Value) = False Then
                                Каталог.ToolStripComboBox2.Items.Add(DataGridView2.Rows(2).Cells(1).Value)
                            End If
                        End If
                        If Каталог.ToolStripComboBox3.Items.Contains(ComboBox1.Text) = False Then
                            Каталог.ToolStripComboBox3.Items.Add(ComboBox1.Text)
                        End If

                    Catch ex As Exception

                    End Try
                    ' This is the same closing order as on the other success paths: kof, Close,
                    ' toast, then gotovo.
                    kof = 1
                    Me.Close()
                    Try
                        Dim toast1 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                        toast1.Height = rng.Next(100, 100)
                        toast1.Show()
                    Catch ex As Exception
                    End Try
                    gotovo = True
                End If
            Finally
                ' This runs on every exit from the Try, including each Exit Sub. When gotovo is
                ' False, the text box is hidden and the save button shown again so the user can
                ' retry. Каталог.ToolStrip1 is made visible in both cases.
                If Not gotovo Then
                    Try
                        ToolStripTextBox1.Visible = False
                        ToolStripButton2.Visible = True
                    Catch ex As Exception
                    End Try
                End If
                Каталог.ToolStrip1.Visible = True
            End Try
        End If

    End Sub
End Class
