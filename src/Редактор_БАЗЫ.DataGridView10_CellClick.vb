' Handles clicks on DataGridView10, whose rows are typical projects from a second source, and acts
' only on two columns. Column 10 opens an information window that compares the clicked project
' with the DataGridView1 row that has the same project code. Column 11 copies a project with
' status "2" into the Проект table, then copies the wires, supports, racks and catalogue positions
' it needs that are still "2" in DataGridView20, DataGridView30, DataGridView40 and
' DataGridView50. Status is kept in cell Tags as "0", "1" or "2" and shown by an icon, a tooltip
' and red or black text. Because those Tags belong to grid cells rather than tables, each local
' grid's Tags are copied out before its table is saved and written back afterwards. New ids are a
' table's highest id plus one, counted up per added row, and a failed save rolls back the rows it
' added.
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every cell click in DataGridView10, and each branch reads the clicked row through
    ''' e.RowIndex. A header click gives RowIndex -1, so the first read of that row throws and the
    ''' outer Catch ends the handler without a message. Every path, including early exits and
    ''' swallowed errors, finishes at the label en, which puts the toolbar back in its normal state.
    ''' </summary>
    Private Sub DataGridView10_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView10.CellClick
        ' The outer Catch is empty, so any failure in either branch ends the handler silently and
        ' falls through to en.
        Try
            ' Column 10 fills the info window. Both of its grids are dropped to zero rows before
            ' six are recreated, which discards the previous click's cells with their values,
            ' tooltips and red fore colours, so a project that now matches shows no leftover red.
            ' The window starts in the one-project layout: comparison column and Panel1 hidden,
            ' width 600. The source row goes to DataGridView2, value in column 0 and caption in
            ' column 1. In the tension text "*" becomes "ц. -" and "^" becomes "; ", so "A*5^B*7"
            ' reads "Aц. -5; Bц. -7".
            If e.ColumnIndex = 10 Then
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 6
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 6
                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 200


                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 0).Value = "Шифр проекта"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 0).Value = DataGridView10.Item(2, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 1).Value = "Описание проекта"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 1).Value = DataGridView10.Item(3, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 2).Value = "Категория проекта"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 2).Value = DataGridView10.Item(4, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 3).Value = "Тяжение, кН"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 3).Value = DataGridView10.Item(5, e.RowIndex).Value.ToString.Replace("*", "ц. -").Replace("^", "; ") 'тяж

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 4).Value = "Список проводов"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 4).Value = "наведите на ячейку мышь..."
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 4).ToolTipText = DataGridView10.Item(0, e.RowIndex).Tag.ToString.Replace("^", vbCr).Replace("#", " ")
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 5).Value = "Список опор"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).Value = "наведите на ячейку мышь..."

                ' Wire and support lists are long "^"-separated Tags, so they go into tooltips
                ' with "^" turned into a line break, and for wires "#" into a space. An empty
                ' support Tag gets a fixed notice instead of a blank tooltip, so hovering always
                ' shows some text.
                If DataGridView10.Item(1, e.RowIndex).Tag = "" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).ToolTipText = "В типовом проекте нет опор!"
                Else
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).ToolTipText = DataGridView10.Item(1, e.RowIndex).Tag.ToString.Replace("^", vbCr)
                End If

                ' The local side is filled only when DataGridView1 has a row whose column 2 code
                ' equals the clicked row's. If DataGridView1 is empty or has no match, the window
                ' keeps the one-project layout set above.
                If DataGridView1.RowCount <> 0 Then


                    ' Linear scan over the local projects. The Exit For after the first match
                    ' means a later row with the same code is never shown.
                    For I = 0 To DataGridView1.RowCount - 1

                        ' The local grid of the info window is laid out the other way round from
                        ' DataGridView2: caption in column 0, value in column 1, and the
                        ' comparison icon in column 2.
                        If DataGridView10.Item(2, e.RowIndex).Value = DataGridView1.Item(2, I).Value Then


                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 0).Value = "Шифр проекта"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 0).Value = DataGridView1.Item(2, I).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 1).Value = "Описание проекта"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 1).Value = DataGridView1.Item(3, I).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 2).Value = "Категория проекта"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 2).Value = DataGridView1.Item(4, I).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 3).Value = "Тяжение, кН"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 3).Value = DataGridView1.Item(5, I).Value.ToString.Replace("*", "ц. -").Replace("^", "; ") 'тяж

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 4).Value = "Список проводов"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 4).Value = "наведите на ячейку мышь..."
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 4).ToolTipText = DataGridView1.Item(0, I).Tag.ToString.Replace("^", vbCr).Replace("#", " ")
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 5).Value = "Список опор"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).Value = "наведите на ячейку мышь..."
                            ' Same rule as on the source side: an empty support Tag shows the
                            ' fixed notice. Two projects that both have no supports therefore get
                            ' identical tooltips and compare as equal below.
                            If DataGridView1.Item(1, I).Tag = "" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).ToolTipText = "В типовом проекте нет опор!"
                            Else
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).ToolTipText = DataGridView1.Item(1, I).Tag.ToString.Replace("^", vbCr)
                            End If

                            ' The comparison goes row by row. For the first four rows (code,
                            ' description, category, tension) the shown values are compared. A
                            ' mismatch puts the unequal icon in column 2 and turns both sides red.
                            ' An equal row gets the equal icon and keeps the default colour from
                            ' the reset above. Any exception here is swallowed, and the rows not
                            ' yet reached stay without an icon.
                            Try
                                ' Both tension cells went through the same "*" and "^"
                                ' replacements, so equal raw texts still compare equal here.
                                For L = 0 To 3
                                    If Редактор_БАЗЫ_Info.DataGridView1.Item(1, L).Value = Редактор_БАЗЫ_Info.DataGridView2.Item(0, L).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, L).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, L).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, L).Style.ForeColor = Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, L).Style.ForeColor = Color.Red
                                    End If
                                Next
                                ' Rows 4 and 5 show the same placeholder text on both sides, so
                                ' their tooltips, which hold the actual lists, are compared
                                ' instead. Example: wire lists "W#1#2^V#3#4" on both sides give
                                ' identical tooltips and the equal icon.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 4).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 4).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 4).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 4).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 4).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 4).Style.ForeColor = Color.Red
                                End If
                                ' Support lists are compared the same way, through the tooltips
                                ' built above.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 5).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 5).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).Style.ForeColor = Color.Red
                                End If
                            Catch ex As Exception

                            End Try

                            Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = False
                            Редактор_БАЗЫ_Info.Width = 1200
                            ' The two-project layout (comparison column visible, Panel1 shown,
                            ' width 1200) is switched on only after a match, and the scan then
                            ' stops.
                            Exit For
                        End If
                    Next
                End If
                Редактор_БАЗЫ_Info.Text = "Информация по типовому проекту"

                ' An info window that is already open is only brought to the front; otherwise it
                ' is shown with this form as its owner. Current cell and selection are cleared
                ' after the window is visible, so no row appears highlighted in either grid.
                If Редактор_БАЗЫ_Info.Visible Then
                    Редактор_БАЗЫ_Info.Activate()
                Else
                    Редактор_БАЗЫ_Info.Show(Me)
                End If
                Редактор_БАЗЫ_Info.DataGridView1.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView1.ClearSelection()
                Редактор_БАЗЫ_Info.DataGridView2.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView2.ClearSelection()

            End If

            ' Column 11 copies the clicked source project into the local base.
            If e.ColumnIndex = 11 Then 'добавить
                ' Only rows whose column 9 Tag is "2" act on the click. This handler shows "2"
                ' with the plus icon and the new-project tooltip. After a successful copy the row
                ' is set to "1", so a second click on the same row does nothing.
                If DataGridView10.Item(9, e.RowIndex).Tag = "2" Then

                    ' The confirmation question includes the project code from column 2 of the
                    ' clicked row.
                    Dim txt As String = "Вы уверены, что хотите добавить типовой проект" + vbCr + DataGridView10.Item(2, e.RowIndex).Value + " ???"
                    Dim stil As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                    Dim zagol As String = "Сообщение"
                    ' 32 is the question-mark icon flag of MsgBoxStyle. It is added to YesNoCancel
                    ' and TopMostMsg to form a single style value.
                    Dim vibor As MsgBoxResult = MsgBox(txt, stil + 32 + TopMostMsg, zagol)
                    ' Any answer other than Yes leaves through Exit Try, which jumps past the
                    ' outer Try straight to en. Nothing has changed at that point, and en only
                    ' re-shows toolbar items that are still visible.
                    If vibor = MsgBoxResult.No Then
                        Exit Try
                    End If
                    If vibor = MsgBoxResult.Cancel Then
                        Exit Try
                    End If
                    If vibor = MsgBoxResult.Abort Then
                        Exit Try
                    End If
                    If vibor = MsgBoxResult.Ignore Then
                        Exit Try
                    End If

                    ' ComboBox2 is put on its first entry before the Проект table changes. The
                    ' later steps walk DataGridView1 row by row and take its last row to be the
                    ' new project.
                    If ComboBox2.SelectedIndex <> 0 Then
                        ComboBox2.SelectedIndex = 0
                    End If
                    ' Busy state for the whole copy: the text box replaces the label, the button
                    ' and the split button. The label en reverses all four settings.
                    ToolStripTextBox1.Visible = True
                    ToolStripLabel1.Visible = False
                    ToolStripButton14.Visible = False
                    ToolStripSplitButton1.Visible = False
                    ' Update repaints the form at once. The copy that follows runs on the UI
                    ' thread and never yields, so without this call the busy toolbar might not
                    ' appear until the work is done.
                    Update()

                    'определение наивысшего айди
                    Dim ii As Integer = 0
                    ' ii becomes the highest column-0 id in Проект plus one. Ids 3, 7 and 5 give
                    ' 8; an empty table gives 1.
                    Try
                        For I = 0 To Database1DataSet1.Проект.Rows.Count - 1
                            ' Any exception during the scan is swallowed, and ii keeps the highest
                            ' id read before it.
                            If Database1DataSet1.Проект.Rows(I).Item(0) > ii Then
                                ii = Database1DataSet1.Проект.Rows(I).Item(0)
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ii += 1


                    ' сохраняем состояние
                    Dim massporov(DataGridView1.RowCount, 2) As String
                    ' Snapshot of DataGridView1's Tags by row position: column 9 status, column 0
                    ' wire list, column 1 support list. Tags belong to grid cells, not to the
                    ' Проект table, so they are written back after the table changes. The array's
                    ' first bound is RowCount rather than RowCount - 1, which leaves one spare
                    ' slot. With 4 rows it holds indices 0 to 4: rows 0 to 3 are copied now, and
                    ' slot 4 is filled later for the project that becomes the fifth row.
                    For I = 0 To DataGridView1.RowCount - 1
                        massporov(I, 0) = DataGridView1.Item(9, I).Tag
                        massporov(I, 1) = DataGridView1.Item(0, I).Tag
                        massporov(I, 2) = DataGridView1.Item(1, I).Tag
                    Next



                    ' добавляем в базу проект
                    Dim tensro As System.Data.DataRow
                    ' The new Проект row takes id ii in column 0. Its columns 1 to 7 take the
                    ' clicked row's grid columns 2 to 8, each shifted down by one; for example,
                    ' the project code in grid column 2 becomes table column 1.
                    tensro = Database1DataSet1.Проект.NewRow

                    With tensro
                        .Item(0) = ii
                        .Item(1) = DataGridView10.Item(2, e.RowIndex).Value
                        .Item(2) = DataGridView10.Item(3, e.RowIndex).Value
                        .Item(3) = DataGridView10.Item(4, e.RowIndex).Value
                        .Item(4) = DataGridView10.Item(5, e.RowIndex).Value
                        .Item(5) = DataGridView10.Item(6, e.RowIndex).Value
                        .Item(6) = DataGridView10.Item(7, e.RowIndex).Value
                        .Item(7) = DataGridView10.Item(8, e.RowIndex).Value
                    End With
                    ' Adding the row only marks it Added in the DataSet. The database receives it
                    ' in the adapter Update that follows.
                    Database1DataSet1.Проект.Rows.Add(tensro)

                    Try
                        ПроектTableAdapter1.Update(Database1DataSet1.Проект)
                    Catch ex As Exception
                        ' If the save fails, RejectChanges on a row in the Added state removes it
                        ' from the table. The error is then shown, and GoTo en skips every later
                        ' step, so no wires, supports, racks or catalogue positions are copied for
                        ' a project that was not stored.
                        tensro.RejectChanges()
                        MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                        GoTo en
                    End Try
                    ' AcceptChanges marks the saved row Unchanged, so a later Update does not
                    ' insert it a second time.
                    Database1DataSet1.Проект.AcceptChanges()
                    ' The new project is taken to be DataGridView1's last row, and its status Tag
                    ' is set to "1".
                    DataGridView1.Item(9, DataGridView1.RowCount - 1).Tag = "1"

                    ' The spare snapshot slot lines up with the new last row, because the old row
                    ' count equals the new count minus one. The slot gets status "1" and the
                    ' clicked row's wire and support Tags, so the copied project is shown as
                    ' matching its source.
                    massporov(DataGridView1.RowCount - 1, 0) = "1"
                    massporov(DataGridView1.RowCount - 1, 1) = DataGridView10.Item(0, e.RowIndex).Tag
                    massporov(DataGridView1.RowCount - 1, 2) = DataGridView10.Item(1, e.RowIndex).Tag


                    ' The code cell of the new row gets the description from its column 3 as a
                    ' tooltip.
                    DataGridView1.Item(2, DataGridView1.RowCount - 1).ToolTipText = DataGridView1.Item(3, DataGridView1.RowCount - 1).Value

                    ' Rewrites every row of the grid. Column 0 gets a 1-based row number, and the
                    ' three Tags come back from the snapshot by position. The status then chooses
                    ' the icon and tooltip in column 9 and the colour of columns 0, 2 and 4: "0"
                    ' gives unequal and red, "1" equal and black, "2" plus and red.
                    For I = 0 To DataGridView1.RowCount - 1
                        DataGridView1.Item(0, I).Value = CStr(I + 1)
                        DataGridView1.Item(9, I).Tag = massporov(I, 0)
                        DataGridView1.Item(0, I).Tag = massporov(I, 1)
                        DataGridView1.Item(1, I).Tag = massporov(I, 2)
                        ' A status other than "0", "1" or "2", such as Nothing, matches none of
                        ' these checks and leaves the row's icon and colours as they were.
                        If massporov(I, 0) = "0" Then
                            DataGridView1.Item(9, I).Value = My.Resources.Неравно
                            DataGridView1.Item(9, I).ToolTipText = "Проекты НЕ соответствуют!!!"
                            DataGridView1.Item(2, I).Style.ForeColor = Color.Red
                            DataGridView1.Item(0, I).Style.ForeColor = Color.Red
                            DataGridView1.Item(4, I).Style.ForeColor = Color.Red
                        End If
                        If massporov(I, 0) = "1" Then
                            DataGridView1.Item(9, I).Value = My.Resources.равно
                            DataGridView1.Item(9, I).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                            DataGridView1.Item(2, I).Style.ForeColor = Color.Black
                            DataGridView1.Item(0, I).Style.ForeColor = Color.Black
                            DataGridView1.Item(4, I).Style.ForeColor = Color.Black

                        End If
                        If massporov(I, 0) = "2" Then
                            DataGridView1.Item(9, I).Value = My.Resources.Плюс
                            DataGridView1.Item(9, I).ToolTipText = "Новый типовой проект!!!"
                            DataGridView1.Item(2, I).Style.ForeColor = Color.Red
                            DataGridView1.Item(0, I).Style.ForeColor = Color.Red
                            DataGridView1.Item(4, I).Style.ForeColor = Color.Red

                        End If
                    Next

                    ' Selection is cleared first, then the new last row is selected and its first
                    ' cell made current, which also scrolls it into view.
                    DataGridView1.CurrentCell = Nothing
                    DataGridView1.ClearSelection()
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Selected = True
                    DataGridView1.CurrentCell = DataGridView1.Item(0, DataGridView1.RowCount - 1)

                    ' The source row is marked as copied: status "1", equal icon and black text in
                    ' columns 0, 2 and 4.
                    DataGridView10.Item(9, e.RowIndex).Tag = "1"
                    DataGridView10.Item(9, e.RowIndex).Value = My.Resources.равно
                    DataGridView10.Item(2, e.RowIndex).Style.ForeColor = Color.Black
                    DataGridView10.Item(0, e.RowIndex).Style.ForeColor = Color.Black
                    DataGridView10.Item(4, e.RowIndex).Style.ForeColor = Color.Black
                    ' The add cell in column 11 is emptied to DBNull.
                    DataGridView10.Item(11, e.RowIndex).Value = DBNull.Value


                    ' Wires block. Errors inside it are shown in a message box, and they do not
                    ' stop the supports block that follows.
                    Try


                        ' Snapshot of DataGridView2's status Tags from column 29, keyed by the
                        ' value in column 1 rather than by position, because the restore below
                        ' looks each row up by that key. kolvo2 keeps the last index of this
                        ' snapshot for the lookup.
                        Dim massporov2(DataGridView2.RowCount - 1, 2) As String
                        Dim kolvo2 As Integer = DataGridView2.RowCount - 1
                        For I = 0 To DataGridView2.RowCount - 1
                            massporov2(I, 0) = DataGridView2.Item(1, I).Value
                            massporov2(I, 1) = DataGridView2.Item(29, I).Tag
                        Next


                        ' Clearing CurrentCell and calling EndEdit ends any cell edit in progress
                        ' before the table under DataGridView2 changes.
                        DataGridView2.CurrentCell = Nothing
                        DataGridView2.EndEdit()
                        ' razbPr holds the clicked project's wires, one "^"-separated entry each,
                        ' and every entry has the shape "a#b#c".
                        Dim razbPr() As String = DataGridView10.Item(0, e.RowIndex).Tag.ToString.Split("^")

                        ' Every existing wire row gets one more flag in column 10: "1" if the new
                        ' project lists that wire, "0" if not. This keeps one flag per project in
                        ' that list.
                        For I = 0 To Database1DataSet1.Провода_Zalnonix.Rows.Count - 1
                            Dim n As Integer = 0
                            For L = 0 To razbPr.Length - 1
                                Dim razbPr2() As String = razbPr(L).Split("#")
                                ' An entry with fewer than three "#" parts is skipped, such as the
                                ' single empty string that an empty Tag splits into.
                                If razbPr2.Length < 3 Then Continue For
                                ' A row matches when its columns 1, 2 and 7 joined together equal
                                ' the entry's three parts joined together.
                                If razbPr2(0) + razbPr2(1) + razbPr2(2) = Database1DataSet1.Провода_Zalnonix.Rows(I).Item(1) + Database1DataSet1.Провода_Zalnonix.Rows(I).Item(2) + Database1DataSet1.Провода_Zalnonix.Rows(I).Item(7) Then
                                    ' TrimStart drops the leading "^" when column 10 was empty, so
                                    ' "" becomes "1", while "1^0" becomes "1^0^1".
                                    Database1DataSet1.Провода_Zalnonix.Rows(I).Item(10) = (Database1DataSet1.Провода_Zalnonix.Rows(I).Item(10) & "^" & "1").TrimStart("^"c)
                                    n = 1
                                    Exit For
                                End If
                            Next
                            If n = 0 Then
                                Database1DataSet1.Провода_Zalnonix.Rows(I).Item(10) = (Database1DataSet1.Провода_Zalnonix.Rows(I).Item(10) & "^" & "0").TrimStart("^"c)
                            End If

                        Next


                        ' maxindex becomes the highest wire id plus one, found the same way as the
                        ' project id, and is counted up once for each wire added below.
                        Try
                            Dim maxindex As Integer = 0
                            Try
                                For I = 0 To Database1DataSet1.Провода_Zalnonix.Rows.Count - 1
                                    If Database1DataSet1.Провода_Zalnonix.Rows(I).Item(0) > maxindex Then
                                        maxindex = Database1DataSet1.Провода_Zalnonix.Rows(I).Item(0)
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            maxindex += 1


                            ' Second pass over the project's wire entries. Entries already present
                            ' in the wires table set n to 1 and are skipped. For each missing
                            ' entry, the first DataGridView20 row whose columns 2, 3 and 8 joined
                            ' together match is copied into the table.
                            For I = 0 To razbPr.Length - 1
                                Dim n As Integer = 0
                                Dim razbPr3() As String = razbPr(I).Split("#")
                                If razbPr3.Length < 3 Then Continue For

                                For L = 0 To Database1DataSet1.Провода_Zalnonix.Rows.Count - 1
                                    If razbPr3(0) + razbPr3(1) + razbPr3(2) = Database1DataSet1.Провода_Zalnonix.Rows(L).Item(1) + Database1DataSet1.Провода_Zalnonix.Rows(L).Item(2) + Database1DataSet1.Провода_Zalnonix.Rows(L).Item(7) Then

                                        n = 1
                                        Exit For
                                    End If

                                Next

                                If n = 0 Then

                                    ' ComboBox22 is put on its first entry before DataGridView20
                                    ' is searched.
                                    If ComboBox22.SelectedIndex <> 0 Then
                                        ComboBox22.SelectedIndex = 0
                                    End If

                                    For L = 0 To DataGridView20.RowCount - 1
                                        If razbPr3(0) + razbPr3(1) + razbPr3(2) = DataGridView20.Item(2, L).Value + DataGridView20.Item(3, L).Value + DataGridView20.Item(8, L).Value Then

                                            Dim tensro2 As System.Data.DataRow
                                            ' Columns are copied with an offset of one: table
                                            ' column k takes grid column k + 1 for columns 1 to 5,
                                            ' 7, 8 and 10 to 27. Table columns 6 and 9 are not
                                            ' assigned here.
                                            tensro2 = Database1DataSet1.Провода_Zalnonix.NewRow

                                            With tensro2
                                                .Item(0) = maxindex
                                                .Item(1) = DataGridView20.Item(2, L).Value

                                                .Item(2) = DataGridView20.Item(3, L).Value
                                                .Item(3) = DataGridView20.Item(4, L).Value
                                                .Item(4) = DataGridView20.Item(5, L).Value
                                                .Item(5) = DataGridView20.Item(6, L).Value
                                                .Item(7) = DataGridView20.Item(8, L).Value
                                                .Item(8) = DataGridView20.Item(9, L).Value
                                                ' Column 10 first takes the source's flag list
                                                ' unchanged. The block below replaces it with the
                                                ' same flags reordered to match DataGridView1's
                                                ' projects; if that block throws, the source list
                                                ' stays.
                                                .Item(10) = DataGridView20.Item(11, L).Value

                                                Try
                                                    ' rrrv is the source flag list, with one flag per
                                                    ' DataGridView10 row by position. For each local
                                                    ' project in DataGridView1, the DataGridView10 row C
                                                    ' with the same code is found and rrrv(C) taken; a
                                                    ' local project with no source counterpart gets "0".
                                                    ' Example: source codes A, B, C with flags "1^0^1"
                                                    ' and local codes B, X, A give "0^0^1".
                                                    Dim rrrv() As String = DataGridView20.Item(11, L).Value.ToString.Split("^")
                                                    Dim vcvc As String = ""

                                                    For LL = 0 To DataGridView1.RowCount - 1
                                                        Dim n2 As Integer = 0
                                                        For C = 0 To DataGridView10.RowCount - 1

                                                            If DataGridView10.Item(2, C).Value = DataGridView1.Item(2, LL).Value Then


                                                                n2 = 1

                                                                ' vcvc gains rrrv(C), with "^" placed only between
                                                                ' entries, so it gets one entry per local row
                                                                ' visited.
                                                                If vcvc = "" Then vcvc = rrrv(C) Else vcvc += "^" & rrrv(C)

                                                                Try
                                                                    ' A "1" flag means this local project should list
                                                                    ' the wire. The last row is left out because it is
                                                                    ' the project just added, which already holds the
                                                                    ' full source list.
                                                                    If rrrv(C) = "1" And Not LL = DataGridView1.RowCount - 1 Then


                                                                        ' The wire is removed from the source list, either
                                                                        ' as "^wire" or as a leading "wire^". If the result
                                                                        ' equals the local list, the local project was only
                                                                        ' missing this wire, and it takes the source list
                                                                        ' whole. Example: source "P#1#2^W#3#4" with wire
                                                                        ' W#3#4 leaves "P#1#2" after removal, so a local
                                                                        ' list "P#1#2" becomes "P#1#2^W#3#4".
                                                                        If DataGridView10.Item(0, C).Tag.ToString.Replace("^" + DataGridView20.Item(2, L).Value + "#" + DataGridView20.Item(3, L).Value + "#" + DataGridView20.Item(8, L).Value, "") = DataGridView1.Item(0, LL).Tag _
                                                                        Or DataGridView10.Item(0, C).Tag.ToString.Replace(DataGridView20.Item(2, L).Value + "#" + DataGridView20.Item(3, L).Value + "#" + DataGridView20.Item(8, L).Value + "^", "") = DataGridView1.Item(0, LL).Tag Then
                                                                            DataGridView1.Item(0, LL).Tag = DataGridView10.Item(0, C).Tag

                                                                            Try
                                                                                ' With the wire list updated, the whole project is
                                                                                ' compared again. Wire and support Tags and the
                                                                                ' values of columns 3, 4 and 5 must all be equal for
                                                                                ' both rows to become status "1", with equal icon
                                                                                ' and black text, and with the source's add cell
                                                                                ' emptied.
                                                                                If DataGridView10.Item(0, C).Tag = DataGridView1.Item(0, LL).Tag _
                                                                                And DataGridView10.Item(1, C).Tag = DataGridView1.Item(1, LL).Tag _
                                                                                    And DataGridView10.Item(3, C).Value = DataGridView1.Item(3, LL).Value _
                                                                                    And DataGridView10.Item(4, C).Value = DataGridView1.Item(4, LL).Value _
                                                                                    And DataGridView10.Item(5, C).Value = DataGridView1.Item(5, LL).Value Then


                                                                                    DataGridView1.Item(9, LL).Tag = "1"
                                                                                    DataGridView1.Item(9, LL).Tag = "1"
                                                                                    DataGridView1.Item(9, LL).Value = My.Resources.равно
                                                                                    DataGridView1.Item(9, LL).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                                    DataGridView1.Item(2, LL).Style.ForeColor = Color.Black
                                                                                    DataGridView1.Item(0, LL).Style.ForeColor = Color.Black
                                                                                    DataGridView1.Item(4, LL).Style.ForeColor = Color.Black

                                                                                    DataGridView10.Item(9, C).Tag = "1"
                                                                                    DataGridView10.Item(9, C).Value = My.Resources.равно
                                                                                    DataGridView10.Item(9, C).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                                    DataGridView10.Item(11, C).Value = DBNull.Value
                                                                                    DataGridView10.Item(11, C).ToolTipText = ""
                                                                                    DataGridView10.Item(2, C).Style.ForeColor = Color.Black
                                                                                    DataGridView10.Item(0, C).Style.ForeColor = Color.Black
                                                                                    DataGridView10.Item(4, C).Style.ForeColor = Color.Black
                                                                                Else
                                                                                    ' Any remaining difference marks both the local and
                                                                                    ' the source project "0", with the unequal icon and
                                                                                    ' red text.
                                                                                    DataGridView1.Item(9, LL).Tag = "0"


                                                                                    DataGridView1.Item(9, LL).Value = My.Resources.Неравно
                                                                                    DataGridView1.Item(9, LL).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                                    DataGridView1.Item(2, LL).Style.ForeColor = Color.Red
                                                                                    DataGridView1.Item(0, LL).Style.ForeColor = Color.Red
                                                                                    DataGridView1.Item(4, LL).Style.ForeColor = Color.Red

                                                                                    DataGridView10.Item(9, C).Tag = "0"


                                                                                    DataGridView10.Item(9, C).Value = My.Resources.Неравно
                                                                                    DataGridView10.Item(9, C).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                                    DataGridView10.Item(2, C).Style.ForeColor = Color.Red
                                                                                    DataGridView10.Item(0, C).Style.ForeColor = Color.Red
                                                                                    DataGridView10.Item(4, C).Style.ForeColor = Color.Red

                                                                                End If
                                                                            Catch ex As Exception

                                                                            End Try


                                                                        Else
                                                                            ' Otherwise the local list differs by more than this
                                                                            ' wire, so the wire key "col2#col3#col8" is appended
                                                                            ' to it. "^" is added only when the list already has
                                                                            ' entries, so the list keeps the same shape as the
                                                                            ' source lists.
                                                                            If DataGridView1.Item(0, LL).Tag = "" Then
                                                                                DataGridView1.Item(0, LL).Tag = DataGridView20.Item(2, L).Value + "#" + DataGridView20.Item(3, L).Value + "#" + DataGridView20.Item(8, L).Value
                                                                            Else
                                                                                DataGridView1.Item(0, LL).Tag = DataGridView1.Item(0, LL).Tag + "^" + DataGridView20.Item(2, L).Value + "#" + DataGridView20.Item(3, L).Value + "#" + DataGridView20.Item(8, L).Value
                                                                            End If
                                                                        End If
                                                                    End If
                                                                Catch ex As Exception

                                                                End Try

                                                                ' Only the first DataGridView10 row with the
                                                                ' matching code is used.
                                                                Exit For
                                                            End If


                                                        Next


                                                        ' No source project has this code, so the flag is
                                                        ' "0", keeping one flag per local project.
                                                        If n2 = 0 Then
                                                            If vcvc = "" Then vcvc = "0" Else vcvc += "^" & "0"

                                                        End If


                                                    Next

                                                    .Item(10) = vcvc
                                                Catch ex As Exception

                                                End Try


                                                ' Table columns 11 to 27 take grid columns 12 to 28.
                                                .Item(11) = DataGridView20.Item(12, L).Value
                                                .Item(12) = DataGridView20.Item(13, L).Value
                                                .Item(13) = DataGridView20.Item(14, L).Value
                                                .Item(14) = DataGridView20.Item(15, L).Value
                                                .Item(15) = DataGridView20.Item(16, L).Value
                                                .Item(16) = DataGridView20.Item(17, L).Value
                                                .Item(17) = DataGridView20.Item(18, L).Value
                                                .Item(18) = DataGridView20.Item(19, L).Value
                                                .Item(19) = DataGridView20.Item(20, L).Value
                                                .Item(20) = DataGridView20.Item(21, L).Value
                                                .Item(21) = DataGridView20.Item(22, L).Value
                                                .Item(22) = DataGridView20.Item(23, L).Value
                                                .Item(23) = DataGridView20.Item(24, L).Value
                                                .Item(24) = DataGridView20.Item(25, L).Value
                                                .Item(25) = DataGridView20.Item(26, L).Value
                                                .Item(26) = DataGridView20.Item(27, L).Value
                                                .Item(27) = DataGridView20.Item(28, L).Value

                                            End With

                                            ' The row is added and maxindex moves on, so several
                                            ' wires copied in one click get consecutive ids, for
                                            ' example 12, 13 and 14 after a highest id of 11.
                                            Database1DataSet1.Провода_Zalnonix.Rows.Add(tensro2)

                                            maxindex += 1

                                            ' The source wire row is marked as copied: status "1",
                                            ' equal icon and tooltip, column 31 emptied, and black
                                            ' text in columns 0, 2, 3 and 8.
                                            DataGridView20.Item(29, L).Tag = "1"
                                            DataGridView20.Item(29, L).Value = My.Resources.равно
                                            DataGridView20.Item(29, L).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                            DataGridView20.Item(31, L).Value = DBNull.Value
                                            DataGridView20.Item(2, L).Style.ForeColor = Color.Black
                                            DataGridView20.Item(0, L).Style.ForeColor = Color.Black
                                            DataGridView20.Item(3, L).Style.ForeColor = Color.Black
                                            DataGridView20.Item(8, L).Style.ForeColor = Color.Black
                                            ' Only the first matching DataGridView20 row is copied
                                            ' for each entry.
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next


                        Catch ex As Exception

                        End Try
                        ' A failed save in the Update below goes to this block's message-box
                        ' Catch, which also skips the Tag restore that follows.
                        DataGridView2.Update()


                        Провода_ZalnonixTableAdapter.Update(Database1DataSet1.Провода_Zalnonix)
                        ' AcceptChanges after the save marks every row Unchanged, including the
                        ' existing rows whose column 10 gained a new flag.
                        Database1DataSet1.Провода_Zalnonix.AcceptChanges()

                        ' Restore pass. Each row is renumbered, and its status is looked up in the
                        ' snapshot by its column 1 value. The first match supplies the Tag plus
                        ' the icon, tooltip and colour of columns 0, 2, 3 and 8. Rows not found in
                        ' the snapshot keep whatever Tag they now have.
                        For I = 0 To DataGridView2.RowCount - 1
                            DataGridView2.Item(0, I).Value = CStr(I + 1)
                            For L = 0 To kolvo2
                                If DataGridView2.Item(1, I).Value = massporov2(L, 0) Then
                                    DataGridView2.Item(29, I).Tag = massporov2(L, 1)
                                    If massporov2(L, 1) = "0" Then
                                        DataGridView2.Item(29, I).Value = My.Resources.Неравно
                                        DataGridView2.Item(29, I).ToolTipText = "Провода НЕ соответствуют!!!"
                                        DataGridView2.Item(2, I).Style.ForeColor = Color.Red
                                        DataGridView2.Item(0, I).Style.ForeColor = Color.Red
                                        DataGridView2.Item(3, I).Style.ForeColor = Color.Red
                                        DataGridView2.Item(8, I).Style.ForeColor = Color.Red
                                    End If
                                    If massporov2(L, 1) = "1" Then
                                        DataGridView2.Item(29, I).Value = My.Resources.равно
                                        DataGridView2.Item(29, I).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                        DataGridView2.Item(2, I).Style.ForeColor = Color.Black
                                        DataGridView2.Item(0, I).Style.ForeColor = Color.Black
                                        DataGridView2.Item(3, I).Style.ForeColor = Color.Black
                                        DataGridView2.Item(8, I).Style.ForeColor = Color.Black
                                    End If
                                    If massporov2(L, 1) = "2" Then
                                        DataGridView2.Item(29, I).Value = My.Resources.Плюс
                                        DataGridView2.Item(29, I).ToolTipText = "Новый провод!!!"
                                        DataGridView2.Item(2, I).Style.ForeColor = Color.Red
                                        DataGridView2.Item(0, I).Style.ForeColor = Color.Red
                                        DataGridView2.Item(3, I).Style.ForeColor = Color.Red
                                        DataGridView2.Item(8, I).Style.ForeColor = Color.Red
                                    End If
                                    Exit For

                                End If
                            Next

                        Next

                        ' Rows still without a status, such as wires added by this click, count as
                        ' matching: status "1", equal icon, black text.
                        For I = 0 To DataGridView2.RowCount - 1
                            If DataGridView2.Item(29, I).Tag = "" Or DataGridView2.Item(29, I).Tag = Nothing Then
                                DataGridView2.Item(29, I).Tag = "1"
                                DataGridView2.Item(29, I).Value = My.Resources.равно
                                DataGridView2.Item(29, I).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                DataGridView2.Item(2, I).Style.ForeColor = Color.Black
                                DataGridView2.Item(0, I).Style.ForeColor = Color.Black
                                DataGridView2.Item(3, I).Style.ForeColor = Color.Black
                                DataGridView2.Item(8, I).Style.ForeColor = Color.Black
                            End If

                        Next

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                    End Try

                    ' Supports block. Source supports of the clicked project that are still "2"
                    ' are copied into Опора. While each support row is built, the racks named in
                    ' its column 5 and the catalogue positions named in its columns 13 and 17 that
                    ' are still "2" are copied into Стойка_ж_б and Каталог. Errors here are
                    ' swallowed, except save errors, which each table's own Catch reports.
                    Try


                        ' Snapshots for DataGridView3, 4 and 5, sized from their current row
                        ' counts. Each is filled only when its table first receives a row.
                        Dim massporov3(DataGridView3.RowCount - 1, 2) As String
                        Dim massporov4(DataGridView4.RowCount - 1, 2) As String
                        Dim massporov5(DataGridView5.RowCount - 1, 2) As String
                        Dim kolvo3 As Integer = DataGridView3.RowCount - 1
                        Dim kolvo4 As Integer = DataGridView4.RowCount - 1
                        Dim kolvo5 As Integer = DataGridView5.RowCount - 1


                        DataGridView3.CurrentCell = Nothing
                        DataGridView3.EndEdit()
                        ' o, p and w record whether Опора, Стойка_ж_б and Каталог have received a
                        ' row in this click. The first row for a table takes the snapshot and
                        ' scans for the highest id; later rows only increment the id. The same
                        ' flags decide which tables are saved and restored at the end.
                        Dim o As Integer = 0
                        Dim p As Integer = 0
                        Dim w As Integer = 0
                        Dim maxindex3 As Integer = 0
                        Dim maxindex4 As Integer = 0
                        Dim maxindex5 As Integer = 0

                        ' A source support qualifies when its column 12 holds the clicked
                        ' project's code and its status Tag is "2".
                        For i = 0 To DataGridView30.RowCount - 1
                            If DataGridView10.Item(2, e.RowIndex).Value = DataGridView30.Item(12, i).Value And DataGridView30.Item(27, i).Tag = "2" Then
                                If ComboBox23.SelectedIndex <> 0 Then
                                    ComboBox23.SelectedIndex = 0
                                End If
                                ' maxindex3 is the highest Опора id plus one for the first
                                ' support, then rises by one per support; an existing highest id
                                ' of 40 gives 41, 42 and so on.
                                If o = 0 Then
                                    For t = 0 To DataGridView3.RowCount - 1
                                        massporov3(t, 0) = DataGridView3.Item(1, t).Value
                                        massporov3(t, 1) = DataGridView3.Item(27, t).Tag

                                    Next
                                    Try
                                        For j = 0 To Database1DataSet1.Опора.Rows.Count - 1
                                            If Database1DataSet1.Опора.Rows(j).Item(0) > maxindex3 Then
                                                maxindex3 = Database1DataSet1.Опора.Rows(j).Item(0)
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try

                                    maxindex3 += 1
                                    o = 1

                                Else
                                    maxindex3 += 1
                                End If

                                ' The support row is filled in stages around the rack and
                                ' catalogue copies, and is added to Опора only after them.
                                ' Throughout, table column k takes grid column k + 1, and table
                                ' column 10 is not assigned.
                                Dim tens4 As System.Data.DataRow
                                tens4 = Database1DataSet1.Опора.NewRow
                                With tens4
                                    .Item(0) = maxindex3
                                    .Item(1) = DataGridView30.Item(2, i).Value
                                    .Item(2) = DataGridView30.Item(3, i).Value
                                    .Item(3) = DataGridView30.Item(4, i).Value
                                    .Item(4) = DataGridView30.Item(5, i).Value
                                    Try
                                        DataGridView4.CurrentCell = Nothing

                                        ' Column 5 lists the support's racks, "^"-separated. Each
                                        ' entry is matched against DataGridView40's column 2 and
                                        ' column 12 joined by "*"; for example, "R1*5" matches a
                                        ' rack with "R1" in column 2 and "5" in column 12. Only
                                        ' racks with status "2" are copied.
                                        Dim razbStoik() As String = DataGridView30.Item(5, i).Value.ToString.Split("^")

                                        DataGridView4.EndEdit()
                                        For j = 0 To razbStoik.Length - 1
                                            For t = 0 To DataGridView40.RowCount - 1
                                                If razbStoik(j) = DataGridView40.Item(2, t).Value + "*" + DataGridView40.Item(12, t).Value And DataGridView40.Item(14, t).Tag = "2" Then
                                                    ' ComboBox24 is put on its first entry before racks
                                                    ' are copied.
                                                    If ComboBox24.SelectedIndex <> 0 Then
                                                        ComboBox24.SelectedIndex = 0
                                                    End If
                                                    ' Same lazy pattern as for supports: DataGridView4's
                                                    ' snapshot and the Стойка_ж_б id scan happen only on
                                                    ' the first rack.
                                                    If p = 0 Then
                                                        For q = 0 To DataGridView4.RowCount - 1
                                                            massporov4(q, 0) = DataGridView4.Item(1, q).Value
                                                            massporov4(q, 1) = DataGridView4.Item(14, q).Tag

                                                        Next
                                                        Try
                                                            For qq = 0 To Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                                                If Database1DataSet1._Стойка_ж_б.Rows(qq).Item(0) > maxindex4 Then
                                                                    maxindex4 = Database1DataSet1._Стойка_ж_б.Rows(qq).Item(0)
                                                                End If
                                                            Next
                                                        Catch ex As Exception

                                                        End Try

                                                        maxindex4 += 1
                                                        p = 1

                                                    Else
                                                        maxindex4 += 1
                                                    End If


                                                    Dim tens2 As System.Data.DataRow
                                                    tens2 = Database1DataSet1._Стойка_ж_б.NewRow


                                                    ' Rack table columns 1 to 8 and 10 to 12 take grid
                                                    ' columns k + 1; table column 9 is not assigned.
                                                    With tens2
                                                        .Item(0) = maxindex4
                                                        .Item(1) = DataGridView40.Item(2, t).Value
                                                        .Item(2) = DataGridView40.Item(3, t).Value
                                                        .Item(3) = DataGridView40.Item(4, t).Value
                                                        .Item(4) = DataGridView40.Item(5, t).Value
                                                        .Item(5) = DataGridView40.Item(6, t).Value
                                                        .Item(6) = DataGridView40.Item(7, t).Value
                                                        .Item(7) = DataGridView40.Item(8, t).Value
                                                        .Item(8) = DataGridView40.Item(9, t).Value
                                                        .Item(10) = DataGridView40.Item(11, t).Value
                                                        .Item(11) = DataGridView40.Item(12, t).Value
                                                        .Item(12) = DataGridView40.Item(13, t).Value

                                                    End With


                                                    Database1DataSet1._Стойка_ж_б.Rows.Add(tens2)

                                                    ' The source rack is marked as copied: status "1",
                                                    ' equal icon, column 16 emptied, black text. Exit
                                                    ' For copies at most one grid row per rack entry.
                                                    DataGridView40.Item(14, t).Tag = "1"
                                                    DataGridView40.Item(14, t).Value = My.Resources.равно
                                                    DataGridView40.Item(14, t).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                                    DataGridView40.Item(16, t).Value = DBNull.Value
                                                    DataGridView40.Item(2, t).Style.ForeColor = Color.Black
                                                    DataGridView40.Item(0, t).Style.ForeColor = Color.Black
                                                    DataGridView40.Item(12, t).Style.ForeColor = Color.Black
                                                    Exit For

                                                End If
                                            Next

                                        Next
                                    Catch ex As Exception

                                    End Try

                                    ' The support row continues: table columns 5 to 9 take grid
                                    ' columns 6 to 10, and columns 11 and 12 take grid columns 12
                                    ' and 13.
                                    .Item(5) = DataGridView30.Item(6, i).Value
                                    .Item(6) = DataGridView30.Item(7, i).Value
                                    .Item(7) = DataGridView30.Item(8, i).Value
                                    .Item(8) = DataGridView30.Item(9, i).Value
                                    .Item(9) = DataGridView30.Item(10, i).Value
                                    .Item(11) = DataGridView30.Item(12, i).Value
                                    .Item(12) = DataGridView30.Item(13, i).Value


                                    Try
                                        DataGridView5.CurrentCell = Nothing
                                        ' Column 13 holds catalogue groups separated by "^". Each
                                        ' group splits on "*" into triples whose first element is
                                        ' a position name, matched against DataGridView50 column 2
                                        ' and column 11 joined by a space.
                                        Dim razbStoik As String = DataGridView30.Item(13, i).Value.ToString
                                        Dim razbStoik2() As String = razbStoik.Split("^")
                                        DataGridView5.EndEdit()
                                        For y = 0 To razbStoik2.Length - 1
                                            Dim razbStoik3() As String = razbStoik2(y).Split("*")
                                            ' Ras2 = parts / 3 - 1 bounds the triple index. 6
                                            ' parts give 1, so names are read at indices 0 and 3.
                                            ' 4 parts give about 0.33, so only index 0. 2 parts
                                            ' give about -0.33, so nothing is read.
                                            Dim Ras2 As Double = razbStoik3.Length / 3 - 1
                                            For j = 0 To Ras2
                                                For t = 0 To DataGridView50.RowCount - 1


                                                    If razbStoik3(j * 3) = DataGridView50.Item(2, t).Value + " " + DataGridView50.Item(11, t).Value And DataGridView50.Item(24, t).Tag = "2" Then

                                                        ' ComboBox21 is put on its first entry before
                                                        ' positions are copied.
                                                        If ComboBox21.SelectedIndex <> 0 Then
                                                            ComboBox21.SelectedIndex = 0
                                                        End If
                                                        ' Same lazy snapshot and id scan for DataGridView5
                                                        ' and Каталог. w is shared with the column 17 pass
                                                        ' below, so the snapshot and scan happen once across
                                                        ' both passes.
                                                        If w = 0 Then

                                                            For q = 0 To DataGridView5.RowCount - 1

                                                                massporov5(q, 0) = DataGridView5.Item(1, q).Value
                                                                massporov5(q, 1) = DataGridView5.Item(24, q).Tag


                                                            Next
                                                            Try
                                                                For qq = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                                                    If Database1DataSet1.Каталог.Rows(qq).Item(0) > maxindex5 Then
                                                                        maxindex5 = Database1DataSet1.Каталог.Rows(qq).Item(0)
                                                                    End If
                                                                Next
                                                            Catch ex As Exception

                                                            End Try


                                                            maxindex5 += 1
                                                            w = 1

                                                        Else
                                                            maxindex5 += 1
                                                        End If


                                                        Dim tens3 As System.Data.DataRow
                                                        tens3 = Database1DataSet1.Каталог.NewRow

                                                        ' Catalogue table columns 1 to 6 and 8 to 22 take
                                                        ' grid columns k + 1; table column 7 is not
                                                        ' assigned.
                                                        With tens3

                                                            .Item(0) = maxindex5
                                                            .Item(1) = DataGridView50.Item(2, t).Value
                                                            .Item(2) = DataGridView50.Item(3, t).Value
                                                            .Item(3) = DataGridView50.Item(4, t).Value
                                                            .Item(4) = DataGridView50.Item(5, t).Value
                                                            .Item(5) = DataGridView50.Item(6, t).Value
                                                            .Item(6) = DataGridView50.Item(7, t).Value
                                                            .Item(8) = DataGridView50.Item(9, t).Value
                                                            .Item(9) = DataGridView50.Item(10, t).Value
                                                            .Item(10) = DataGridView50.Item(11, t).Value
                                                            .Item(11) = DataGridView50.Item(12, t).Value
                                                            .Item(12) = DataGridView50.Item(13, t).Value
                                                            .Item(13) = DataGridView50.Item(14, t).Value
                                                            .Item(14) = DataGridView50.Item(15, t).Value
                                                            .Item(15) = DataGridView50.Item(16, t).Value
                                                            .Item(16) = DataGridView50.Item(17, t).Value
                                                            .Item(17) = DataGridView50.Item(18, t).Value
                                                            .Item(18) = DataGridView50.Item(19, t).Value
                                                            .Item(19) = DataGridView50.Item(20, t).Value
                                                            .Item(20) = DataGridView50.Item(21, t).Value
                                                            .Item(21) = DataGridView50.Item(22, t).Value
                                                            .Item(22) = DataGridView50.Item(23, t).Value

                                                        End With

                                                        ' The source position is marked as copied: status
                                                        ' "1", equal icon, column 26 emptied, black text.
                                                        ' Exit For copies one grid row per name.
                                                        Database1DataSet1.Каталог.Rows.Add(tens3)
                                                        DataGridView50.Item(24, t).Tag = "1"
                                                        DataGridView50.Item(24, t).Value = My.Resources.равно
                                                        DataGridView50.Item(24, t).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                        DataGridView50.Item(2, t).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(3, t).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(0, t).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(11, t).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(26, t).Value = DBNull.Value
                                                        Exit For
                                                    End If
                                                Next

                                            Next
                                        Next
                                    Catch ex As Exception

                                    End Try


                                    ' A Nothing in grid column 14 is replaced by "" in the grid
                                    ' itself, and that "" is what the table receives.
                                    If DataGridView30.Item(14, i).Value = Nothing Then
                                        DataGridView30.Item(14, i).Value = ""
                                    End If
                                    .Item(13) = DataGridView30.Item(14, i).Value
                                    .Item(14) = DataGridView30.Item(15, i).Value
                                    .Item(15) = DataGridView30.Item(16, i).Value
                                    .Item(16) = DataGridView30.Item(17, i).Value

                                    Try
                                        ' Column 17 is a second catalogue list that has one
                                        ' leading part before its triples, so names sit at indices
                                        ' 1, 4, 7 and so on.
                                        Dim razbStoik As String = DataGridView30.Item(17, i).Value.ToString

                                        Dim razbStoik2() As String = razbStoik.Split("^")

                                        For y = 0 To razbStoik2.Length - 1

                                            Dim razbStoik3() As String = razbStoik2(y).Split("*")

                                            ' Ras2 = (parts - 1) / 3 - 1. 7 parts give 1, so names
                                            ' are read at indices 1 and 4. 5 parts give about
                                            ' 0.33, so only index 1.
                                            Dim Ras2 As Double = (razbStoik3.Length - 1) / 3 - 1
                                            For j = 0 To Ras2

                                                For t = 0 To DataGridView50.RowCount - 1
                                                    If razbStoik3(j * 3 + 1) = DataGridView50.Item(2, t).Value + " " + DataGridView50.Item(11, t).Value And DataGridView50.Item(24, t).Tag = "2" Then
                                                        If ComboBox21.SelectedIndex <> 0 Then
                                                            ComboBox21.SelectedIndex = 0
                                                        End If
                                                        ' w may already be 1 from the column 13 pass or from
                                                        ' an earlier support, in which case only the id is
                                                        ' incremented.
                                                        If w = 0 Then

                                                            For q = 0 To DataGridView5.RowCount - 1
                                                                massporov5(q, 0) = DataGridView5.Item(1, q).Value
                                                                massporov5(q, 1) = DataGridView5.Item(24, q).Tag

                                                            Next
                                                            Try
                                                                For qq = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                                                    If Database1DataSet1.Каталог.Rows(qq).Item(0) > maxindex5 Then
                                                                        maxindex5 = Database1DataSet1.Каталог.Rows(qq).Item(0)
                                                                    End If
                                                                Next
                                                            Catch ex As Exception

                                                            End Try
                                                            maxindex5 += 1
                                                            w = 1


                                                        Else
                                                            maxindex5 += 1
                                                        End If

                                                        Dim tens3 As System.Data.DataRow
                                                        tens3 = Database1DataSet1.Каталог.NewRow
                                                        With tens3

                                                            .Item(0) = maxindex5
                                                            .Item(1) = DataGridView50.Item(2, t).Value
                                                            .Item(2) = DataGridView50.Item(3, t).Value
                                                            .Item(3) = DataGridView50.Item(4, t).Value
                                                            .Item(4) = DataGridView50.Item(5, t).Value
                                                            .Item(5) = DataGridView50.Item(6, t).Value
                                                            .Item(6) = DataGridView50.Item(7, t).Value
                                                            .Item(8) = DataGridView50.Item(9, t).Value
                                                            .Item(9) = DataGridView50.Item(10, t).Value
                                                            .Item(10) = DataGridView50.Item(11, t).Value
                                                            .Item(11) = DataGridView50.Item(12, t).Value
                                                            .Item(12) = DataGridView50.Item(13, t).Value
                                                            .Item(13) = DataGridView50.Item(14, t).Value
                                                            .Item(14) = DataGridView50.Item(15, t).Value
                                                            .Item(15) = DataGridView50.Item(16, t).Value
                                                            .Item(16) = DataGridView50.Item(17, t).Value
                                                            .Item(17) = DataGridView50.Item(18, t).Value
                                                            .Item(18) = DataGridView50.Item(19, t).Value
                                                            .Item(19) = DataGridView50.Item(20, t).Value
                                                            .Item(20) = DataGridView50.Item(21, t).Value
                                                            .Item(21) = DataGridView50.Item(22, t).Value
                                                            .Item(22) = DataGridView50.Item(23, t).Value
                                                        End With
                                                        Database1DataSet1.Каталог.Rows.Add(tens3)

                                                        DataGridView50.Item(24, t).Tag = "1"
                                                        DataGridView50.Item(24, t).Value = My.Resources.равно
                                                        DataGridView50.Item(24, t).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                        DataGridView50.Item(2, t).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(3, t).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(0, t).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(11, t).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(26, t).Value = DBNull.Value
                                                        Exit For
                                                    End If
                                                Next

                                            Next
                                        Next
                                    Catch ex As Exception

                                    End Try

                                    ' Table columns 17 to 21 take grid columns 18 to 22.
                                    .Item(17) = DataGridView30.Item(18, i).Value
                                    .Item(18) = DataGridView30.Item(19, i).Value
                                    .Item(19) = DataGridView30.Item(20, i).Value
                                    .Item(20) = DataGridView30.Item(21, i).Value
                                    .Item(21) = DataGridView30.Item(22, i).Value
                                    ' Grid column 23 goes to table column 22 when set, else "".
                                    ' Table columns 23 to 25 start as "".
                                    If DataGridView30.Item(23, i).Value <> Nothing Then
                                        .Item(22) = DataGridView30.Item(23, i).Value
                                    Else
                                        .Item(22) = ""
                                    End If

                                    .Item(23) = ""
                                    .Item(24) = ""
                                    .Item(25) = ""
                                End With

                                ' The support row is added only after its racks and positions are
                                ' pending in their own tables.
                                Database1DataSet1.Опора.Rows.Add(tens4)

                                ' The source support is marked as copied: status "1", equal icon,
                                ' column 29 emptied, black text in columns 0, 2, 3 and 12.
                                DataGridView30.Item(27, i).Tag = "1"
                                DataGridView30.Item(27, i).Value = My.Resources.равно
                                DataGridView30.Item(27, i).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                DataGridView30.Item(29, i).Value = DBNull.Value
                                DataGridView30.Item(2, i).Style.ForeColor = Color.Black
                                DataGridView30.Item(0, i).Style.ForeColor = Color.Black
                                DataGridView30.Item(3, i).Style.ForeColor = Color.Black
                                DataGridView30.Item(12, i).Style.ForeColor = Color.Black
                            End If
                        Next
                        ' Опора is saved, and DataGridView3 restored, only if a support was added.
                        If o = 1 Then


                            DataGridView3.Update()
                            Try
                                ОпораTableAdapter.Update(Database1DataSet1.Опора)
                            Catch ex As Exception
                                ' On a failed save, rows still in the Added state are walked from
                                ' the end. RejectChanges on an Added row removes it, which would
                                ' shift later indices in a forward loop.
                                For gfd = Database1DataSet1.Опора.Rows.Count - 1 To 0 Step -1
                                    If Database1DataSet1.Опора.Rows(gfd).RowState = DataRowState.Added Then
                                        For n = 0 To DataGridView30.RowCount - 1
                                            ' For each rejected row, the DataGridView30 rows with
                                            ' the same column 2 and column 12 (table columns 1 and
                                            ' 11) go back to status "2", with the plus icon and
                                            ' red text.
                                            If Convert.ToString(DataGridView30.Item(2, n).Value) = Convert.ToString(Database1DataSet1.Опора.Rows(gfd).Item(1)) And Convert.ToString(DataGridView30.Item(12, n).Value) = Convert.ToString(Database1DataSet1.Опора.Rows(gfd).Item(11)) Then
                                                DataGridView30(27, n).Tag = "2"
                                                DataGridView30(27, n).Value = My.Resources.Плюс
                                                DataGridView30(27, n).ToolTipText = "Новая опора!!!"
                                                DataGridView30(2, n).Style.ForeColor = Color.Red
                                                DataGridView30(0, n).Style.ForeColor = Color.Red
                                                DataGridView30(3, n).Style.ForeColor = Color.Red
                                                DataGridView30(12, n).Style.ForeColor = Color.Red
                                            End If
                                        Next
                                        Database1DataSet1.Опора.Rows(gfd).RejectChanges()
                                    End If
                                Next
                                ' The save error is shown after the rollback.
                                MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                            End Try
                            ' AcceptChanges then settles the remaining rows; after a failure the
                            ' rejected rows are already gone.
                            Database1DataSet1.Опора.AcceptChanges()

                            ' Restore of DataGridView3 by its column 1 key, as for the wires. Each
                            ' row is renumbered and takes its snapshot status, which sets the
                            ' icon, tooltip and colour of columns 0, 2, 3 and 12.
                            Try
                                For i = 0 To DataGridView3.RowCount - 1
                                    DataGridView3.Item(0, i).Value = CStr(i + 1)

                                    For j = 0 To kolvo3
                                        If DataGridView3.Item(1, i).Value = massporov3(j, 0) Then
                                            DataGridView3.Item(27, i).Tag = massporov3(j, 1)
                                            If massporov3(j, 1) = "0" Then


                                                DataGridView3.Item(27, i).Value = My.Resources.Неравно
                                                DataGridView3.Item(27, i).ToolTipText = "Опоры НЕ соответствуют!!!"
                                                DataGridView3.Item(2, i).Style.ForeColor = Color.Red
                                                DataGridView3.Item(0, i).Style.ForeColor = Color.Red
                                                DataGridView3.Item(3, i).Style.ForeColor = Color.Red
                                                DataGridView3.Item(12, i).Style.ForeColor = Color.Red

                                            End If
                                            If massporov3(j, 1) = "1" Then


                                                DataGridView3.Item(27, i).Value = My.Resources.равно
                                                DataGridView3.Item(27, i).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                                DataGridView3.Item(2, i).Style.ForeColor = Color.Black
                                                DataGridView3.Item(0, i).Style.ForeColor = Color.Black
                                                DataGridView3.Item(3, i).Style.ForeColor = Color.Black
                                                DataGridView3.Item(12, i).Style.ForeColor = Color.Black

                                            End If

                                            If massporov3(j, 1) = "2" Then

                                                DataGridView3.Item(27, i).ToolTipText = "Новая опора!!!"
                                                DataGridView3.Item(2, i).Style.ForeColor = Color.Red
                                                DataGridView3.Item(0, i).Style.ForeColor = Color.Red
                                                DataGridView3.Item(3, i).Style.ForeColor = Color.Red
                                                DataGridView3.Item(12, i).Style.ForeColor = Color.Red

                                                DataGridView3.Item(27, i).Value = My.Resources.Плюс
                                            End If
                                            Exit For

                                        End If
                                    Next

                                Next

                                ' Rows missing from the snapshot, including the supports added
                                ' here, become status "1" with black text.
                                For i = 0 To DataGridView3.RowCount - 1
                                    If DataGridView3.Item(27, i).Tag = "" Or DataGridView3.Item(27, i).Tag = Nothing Then
                                        DataGridView3.Item(27, i).Tag = "1"


                                        DataGridView3.Item(27, i).Value = My.Resources.равно

                                        DataGridView3.Item(27, i).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                        DataGridView3.Item(2, i).Style.ForeColor = Color.Black
                                        DataGridView3.Item(0, i).Style.ForeColor = Color.Black
                                        DataGridView3.Item(3, i).Style.ForeColor = Color.Black
                                        DataGridView3.Item(12, i).Style.ForeColor = Color.Black

                                    End If


                                Next

                            Catch ex As Exception

                            End Try

                        End If
                        ' Racks follow the same save, rollback and restore pattern. The rollback
                        ' matches DataGridView40 columns 2 and 12 to table columns 1 and 11, and
                        ' the restore colours columns 0, 2 and 12.
                        If p = 1 Then
                            DataGridView4.Update()
                            Try
                                Стойка_ж_бTableAdapter.Update(Database1DataSet1._Стойка_ж_б)
                            Catch ex As Exception
                                For gfd = Database1DataSet1._Стойка_ж_б.Rows.Count - 1 To 0 Step -1
                                    If Database1DataSet1._Стойка_ж_б.Rows(gfd).RowState = DataRowState.Added Then
                                        For n = 0 To DataGridView40.RowCount - 1
                                            If Convert.ToString(DataGridView40.Item(2, n).Value) = Convert.ToString(Database1DataSet1._Стойка_ж_б.Rows(gfd).Item(1)) And Convert.ToString(DataGridView40.Item(12, n).Value) = Convert.ToString(Database1DataSet1._Стойка_ж_б.Rows(gfd).Item(11)) Then
                                                DataGridView40(14, n).Tag = "2"
                                                DataGridView40(14, n).Value = My.Resources.Плюс
                                                DataGridView40(14, n).ToolTipText = "Новая стойка!!!"
                                                DataGridView40(2, n).Style.ForeColor = Color.Red
                                                DataGridView40(0, n).Style.ForeColor = Color.Red
                                                DataGridView40(12, n).Style.ForeColor = Color.Red
                                            End If
                                        Next
                                        Database1DataSet1._Стойка_ж_б.Rows(gfd).RejectChanges()
                                    End If
                                Next
                                MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                            End Try
                            Database1DataSet1._Стойка_ж_б.AcceptChanges()
                            Try
                                ' Renumbers DataGridView4 and restores each row's status from the
                                ' snapshot by its column 1 value.
                                For i = 0 To DataGridView4.RowCount - 1
                                    DataGridView4.Item(0, i).Value = CStr(i + 1)
                                    For j = 0 To kolvo4
                                        If DataGridView4.Item(1, i).Value = massporov4(j, 0) Then
                                            DataGridView4.Item(14, i).Tag = massporov4(j, 1)
                                            If massporov4(j, 1) = "0" Then
                                                DataGridView4.Item(14, i).Value = My.Resources.Неравно
                                                DataGridView4.Item(14, i).ToolTipText = "Стойки НЕ соответствуют!!!"
                                                DataGridView4.Item(2, i).Style.ForeColor = Color.Red
                                                DataGridView4.Item(0, i).Style.ForeColor = Color.Red
                                                DataGridView4.Item(12, i).Style.ForeColor = Color.Red

                                            End If
                                            If massporov4(j, 1) = "1" Then
                                                DataGridView4.Item(14, i).Value = My.Resources.равно
                                                DataGridView4.Item(14, i).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                                DataGridView4.Item(2, i).Style.ForeColor = Color.Black
                                                DataGridView4.Item(0, i).Style.ForeColor = Color.Black
                                                DataGridView4.Item(12, i).Style.ForeColor = Color.Black

                                            End If
                                            If massporov4(j, 1) = "2" Then
                                                DataGridView4.Item(14, i).ToolTipText = "Новая стойка!!!"
                                                DataGridView4.Item(2, i).Style.ForeColor = Color.Red
                                                DataGridView4.Item(0, i).Style.ForeColor = Color.Red
                                                DataGridView4.Item(12, i).Style.ForeColor = Color.Red

                                                DataGridView4.Item(14, i).Value = My.Resources.Плюс
                                            End If
                                            Exit For

                                        End If
                                    Next

                                Next
                                ' Racks not in the snapshot, such as those added in this click,
                                ' become status "1".
                                For i = 0 To DataGridView4.RowCount - 1

                                    If DataGridView4.Item(14, i).Tag = "" Or DataGridView4.Item(14, i).Tag = Nothing Then
                                        DataGridView4.Item(14, i).Tag = "1"
                                        DataGridView4.Item(14, i).Value = My.Resources.равно
                                        DataGridView4.Item(14, i).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                        DataGridView4.Item(2, i).Style.ForeColor = Color.Black
                                        DataGridView4.Item(0, i).Style.ForeColor = Color.Black
                                        DataGridView4.Item(12, i).Style.ForeColor = Color.Black

                                    End If

                                Next
                            Catch ex As Exception

                            End Try


                        End If
                        ' Catalogue positions follow the same pattern. The rollback matches
                        ' DataGridView50 columns 2 and 11 to table columns 1 and 10, and the
                        ' restore colours columns 0, 2, 3 and 11.
                        If w = 1 Then

                            DataGridView5.Update()
                            Try
                                КаталогTableAdapter.Update(Database1DataSet1.Каталог)
                            Catch ex As Exception
                                For gfd = Database1DataSet1.Каталог.Rows.Count - 1 To 0 Step -1
                                    If Database1DataSet1.Каталог.Rows(gfd).RowState = DataRowState.Added Then
                                        For n = 0 To DataGridView50.RowCount - 1
                                            If Convert.ToString(DataGridView50.Item(2, n).Value) = Convert.ToString(Database1DataSet1.Каталог.Rows(gfd).Item(1)) And Convert.ToString(DataGridView50.Item(11, n).Value) = Convert.ToString(Database1DataSet1.Каталог.Rows(gfd).Item(10)) Then
                                                DataGridView50(24, n).Tag = "2"
                                                DataGridView50(24, n).Value = My.Resources.Плюс
                                                DataGridView50(24, n).ToolTipText = "Новая позиция арматуры!!!"
                                                DataGridView50(2, n).Style.ForeColor = Color.Red
                                                DataGridView50(3, n).Style.ForeColor = Color.Red
                                                DataGridView50(0, n).Style.ForeColor = Color.Red
                                                DataGridView50(11, n).Style.ForeColor = Color.Red
                                            End If
                                        Next
                                        Database1DataSet1.Каталог.Rows(gfd).RejectChanges()
                                    End If
                                Next
                                MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                            End Try
                            Database1DataSet1.Каталог.AcceptChanges()
                            Try
                                ' Renumbers DataGridView5 and restores each row's status from the
                                ' snapshot by its column 1 value.
                                For i = 0 To DataGridView5.RowCount - 1
                                    DataGridView5.Item(0, i).Value = CStr(i + 1)
                                    For j = 0 To kolvo5
                                        If DataGridView5.Item(1, i).Value = massporov5(j, 0) Then
                                            DataGridView5.Item(24, i).Tag = massporov5(j, 1)
                                            If massporov5(j, 1) = "0" Then


                                                DataGridView5.Item(24, i).Value = My.Resources.Неравно
                                                DataGridView5.Item(24, i).ToolTipText = "Позиции НЕ соответствуют!!!"
                                                DataGridView5.Item(2, i).Style.ForeColor = Color.Red
                                                DataGridView5.Item(3, i).Style.ForeColor = Color.Red
                                                DataGridView5.Item(0, i).Style.ForeColor = Color.Red
                                                DataGridView5.Item(11, i).Style.ForeColor = Color.Red
                                            End If
                                            If massporov5(j, 1) = "1" Then


                                                DataGridView5.Item(24, i).Value = My.Resources.равно
                                                DataGridView5.Item(24, i).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                DataGridView5.Item(2, i).Style.ForeColor = Color.Black
                                                DataGridView5.Item(3, i).Style.ForeColor = Color.Black
                                                DataGridView5.Item(0, i).Style.ForeColor = Color.Black
                                                DataGridView5.Item(11, i).Style.ForeColor = Color.Black
                                            End If
                                            If massporov5(j, 1) = "2" Then
                                                DataGridView5.Item(24, i).ToolTipText = "Новая позиция арматуры!!!"

                                                DataGridView5.Item(2, i).Style.ForeColor = Color.Red
                                                DataGridView5.Item(3, i).Style.ForeColor = Color.Red
                                                DataGridView5.Item(0, i).Style.ForeColor = Color.Red
                                                DataGridView5.Item(11, i).Style.ForeColor = Color.Red

                                                DataGridView5.Item(24, i).Value = My.Resources.Плюс

                                            End If
                                            Exit For

                                        End If
                                    Next

                                Next

                                ' Positions not in the snapshot, such as those added in this
                                ' click, become status "1".
                                For i = 0 To DataGridView5.RowCount - 1
                                    If DataGridView5.Item(24, i).Tag = "" Or DataGridView5.Item(24, i).Tag = Nothing Then
                                        DataGridView5.Item(24, i).Tag = "1"

                                        DataGridView5.Item(24, i).Value = My.Resources.равно

                                        DataGridView5.Item(24, i).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                        DataGridView5.Item(2, i).Style.ForeColor = Color.Black
                                        DataGridView5.Item(3, i).Style.ForeColor = Color.Black
                                        DataGridView5.Item(0, i).Style.ForeColor = Color.Black
                                        DataGridView5.Item(11, i).Style.ForeColor = Color.Black
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                        End If

                    Catch ex As Exception

                    End Try

                    ' A toast confirms the addition. Both rng.Next calls are given equal lower and
                    ' upper bounds, 2000 for the first argument and 100 for the height. Any
                    ' failure here is ignored.
                    Try
                        Dim form As New ToastForm(rng.Next(2000, 2000), "Типовой проект добавлен!!!") With {.Height = rng.Next(100, 100)}
                        form.Show()
                    Catch ex As Exception

                    End Try
                End If

            End If
        Catch ex As Exception

        End Try
' Reached after every path through the handler: normal end, Exit Try on a declined question, GoTo
' after a failed project save, or a swallowed exception. It undoes the busy toolbar state, and
' changes nothing visible for clicks that never set it.
en:
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub

End Class
