' After a Yes/No/Cancel prompt, copies each project row of DataGridView10 whose status Tag is "2"
' into the Проект table. Rows of DataGridView20, 30, 40 and 50 tied to that project and also
' marked "2" go into Провода_Zalnonix, Опора, _Стойка_ж_б and Каталог. New ids continue past each
' table's largest id, and each copied source row is switched to status "1", so later passes skip
' it. Before the first insert of a kind, the status Tags of DataGridView1–5 are copied into arrays
' keyed by the value in column 1. After each changed table is saved, those arrays restore icons,
' colours and Tags.
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All the work runs inside one outer Try. A negative answer leaves it through Exit Try, and
    ''' any error that escapes the inner Try blocks is reported by the message box in the outer
    ''' Catch. On both paths the toolbar lines after End Try still run, so the toolbar is always put
    ''' back. Most inner steps catch and ignore their own errors, so one bad row or list stops only
    ''' the step it is in, and the rest of the import goes on.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Try
            Dim msg As String
            Dim style As MsgBoxStyle
            Dim title As String
            Dim responde As MsgBoxResult
            msg = "Вы уверены, что хотите добавить ВСЕ новые типовые проекты???"    ' Define message.
            ' Yes is the default button, so pressing Enter at the prompt starts the import.
            style = MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.YesNoCancel    ' Define buttons.
            title = "Сообщение"    ' Define title.
            responde = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
            ' Only a Yes answer continues. Exit Try jumps past the outer Catch to the toolbar
            ' lines at the end of the method. Those lines set the same visibility the toolbar
            ' already has, since nothing has been changed yet at this point.
            If responde = MsgBoxResult.No Or responde = MsgBoxResult.Cancel Or responde = MsgBoxResult.Abort Or responde = MsgBoxResult.Ignore Then : Exit Try : End If
            ' Puts the project combo back on its first entry before any grid is read. The same
            ' reset is done for the combos of the wire, pole, rack and catalog grids (22, 23, 24,
            ' 21) just before the first insert of that kind, so the grids are read in that state.
            If ComboBox2.SelectedIndex <> 0 Then ComboBox2.SelectedIndex = 0
            ' ToolStripTextBox1 replaces the three other toolbar items while the import runs. The
            ' last four lines of the method undo this on every exit path.
            ToolStripTextBox1.Visible = True
            ToolStripLabel1.Visible = False
            ToolStripButton14.Visible = False
            ToolStripSplitButton1.Visible = False
            ' Control.Update repaints the form at once, so the toolbar change shows before the
            ' long loops below keep the UI thread busy.
            Update()
            TabControl2.SelectedIndex = 0
            ' kolstr counts the rows still marked "2" (new) in DataGridView10. NewProj must hold
            ' one extra row for each project that will be appended below, and this count gives
            ' that number.
            Dim kolstr As Integer = 0
            For i = 0 To DataGridView10.RowCount - 1
                If DataGridView10.Item(9, i).Tag = "2" Then
                    kolstr += 1
                End If
            Next
            ' NewProj snapshots DataGridView1 by row: column 0 the status Tag of cell 9, column 1
            ' the wire list Tag of cell 0, column 2 the Tag of cell 1, and column 3 the id shown
            ' in cell 1. New projects are appended after the existing rows. Example: 5 existing
            ' rows and kolstr = 2 give an upper bound of 6, so indices 0–4 hold the snapshot and
            ' 5–6 the new projects.
            Dim NewProj(DataGridView1.RowCount - 1 + kolstr, 3) As String
            ' NewProv, NewOpora, NewStoika and NewCatalog hold only the existing rows of
            ' DataGridView2–5. Column 0 is the value in column 1 and column 1 is the status Tag.
            ' Newly inserted rows are never added to them.
            Dim NewProv(DataGridView2.RowCount - 1, 2) As String
            Dim NewOpora(DataGridView3.RowCount - 1, 2) As String
            Dim NewStoika(DataGridView4.RowCount - 1, 2) As String
            Dim NewCatalog(DataGridView5.RowCount - 1, 2) As String
            ' These are the last snapshot indices. colrowproj grows by one for each project
            ' appended to NewProj. The other four stay fixed and bound the restore loops after
            ' saving, so only snapshot rows are looked up there.
            Dim colrowproj = DataGridView1.RowCount - 1
            Dim colrowprov = DataGridView2.RowCount - 1
            Dim colrowopora = DataGridView3.RowCount - 1
            Dim colrowstoika = DataGridView4.RowCount - 1
            Dim colrowcatalog = DataGridView5.RowCount - 1
            ' Clearing the current cell ends any edit in progress on the pole grid, so the values
            ' read later come from committed cells.
            DataGridView3.CurrentCell = Nothing
            DataGridView3.EndEdit()
            ' Each of these flags stays 0 until the first row of its kind is inserted. It then
            ' becomes 1, which stops the snapshot and max-id scan from running again, and later
            ' decides which tables are saved.
            Dim newproektProver = 0
            Dim newprovProver = 0
            Dim newoporaProver = 0
            Dim newstoikaProver = 0
            Dim newcatalogProver = 0
            ' Each counter holds the last id handed out for its table. It starts as the table's
            ' largest existing id and is then raised by one for each inserted row.
            Dim max_id_proekt = 0
            Dim max_id_prov_zalnonix = 0
            Dim max_id_opora = 0
            Dim max_id_stoika = 0
            Dim max_id_catalog = 0
            ' Main pass over DataGridView10. A row is processed only while its status Tag is still
            ' "2". The wire step below can switch other rows of this grid to "1" or "0" before the
            ' loop reaches them, and those rows are then skipped.
            For i = 0 To DataGridView10.RowCount - 1
                If DataGridView10.Item(9, i).Tag = "2" Then
                    ' The snapshot has to be taken before the first Проект row is added. This
                    ' keeps NewProj rows 0..RowCount-1 in line with the grid as it was before any
                    ' insert.
                    If newproektProver = 0 Then 'проверка в первый раз
                        For j = 0 To DataGridView1.RowCount - 1 ' загружаем все проекты в массив NewProj
                            NewProj(j, 0) = DataGridView1.Item(9, j).Tag
                            NewProj(j, 1) = DataGridView1.Item(0, j).Tag
                            NewProj(j, 2) = DataGridView1.Item(1, j).Tag
                            NewProj(j, 3) = DataGridView1.Item(1, j).Value
                        Next
                        Try
                            ' Finds the largest id in column 0 of Проект. If a comparison throws,
                            ' for example on a cell that is not a number, the Try ends the scan
                            ' and keeps the largest value found up to that row.
                            For i5 = 0 To Me.Database1DataSet1.Проект.Rows.Count - 1  'находим наибольший id проекта
                                If Me.Database1DataSet1.Проект.Rows(i5)(0) > max_id_proekt Then
                                    max_id_proekt = Me.Database1DataSet1.Проект.Rows(i5)(0)
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' The first new project gets the largest id plus one, and each later one
                        ' gets the previous id plus one. Example: ids 3, 9 and 4 in the table give
                        ' 10 for the first new project and 11 for the second.
                        max_id_proekt += 1
                        newproektProver = 1 'если тип проверки первый (проекты не были загруженны в таблицу) то равно 1 и больше не проверяем
                    Else
                        max_id_proekt += 1
                    End If
                    ' Columns 2–8 of the DataGridView10 row fill items 1–7 of the new row in
                    ' order. The row is only added to the in-memory table here; it is written to
                    ' the database at the save step after the main loop.
                    Dim rowProekt1 As DataRow = Database1DataSet1.Проект.NewRow()
                    With rowProekt1
                        .Item(0) = max_id_proekt 'id проекта
                        .Item(1) = DataGridView10.Item(2, i).Value 'наименование проекта
                        .Item(2) = DataGridView10.Item(3, i).Value 'тип опоры
                        .Item(3) = DataGridView10.Item(4, i).Value 'Тип ВЛ
                        .Item(4) = DataGridView10.Item(5, i).Value 'Проектная организация
                        .Item(5) = DataGridView10.Item(6, i).Value 'Глубина ямы
                        .Item(6) = DataGridView10.Item(7, i).Value 'Марка бетона
                        .Item(7) = DataGridView10.Item(8, i).Value 'Фундамент
                    End With
                    Database1DataSet1.Проект.Rows.Add(rowProekt1)
                    ' The new project is appended to NewProj with status "1", its wire list and
                    ' cell 1 Tag from DataGridView10, and its new id in column 3. Storing the id
                    ' lets the restore loop find this project's grid row by id after saving.
                    colrowproj += 1
                    NewProj(colrowproj, 0) = "1"
                    NewProj(colrowproj, 1) = DataGridView10.Item(0, i).Tag
                    NewProj(colrowproj, 2) = DataGridView10.Item(1, i).Tag
                    NewProj(colrowproj, 3) = max_id_proekt
                    ' Marks the source row as matching so it is not counted or imported again.
                    ' Clearing cell 11 removes the value that cell held while the row was marked
                    ' new.
                    DataGridView10.Item(9, i).Tag = "1"
                    DataGridView10.Item(9, i).Value = My.Resources.равно
                    DataGridView10.Item(2, i).Style.ForeColor = Color.Black
                    DataGridView10.Item(0, i).Style.ForeColor = Color.Black
                    DataGridView10.Item(4, i).Style.ForeColor = Color.Black
                    DataGridView10.Item(11, i).Value = DBNull.Value
                    Try
                        ' Ends any edit in the existing wire grid before wire rows are read and
                        ' changed.
                        DataGridView2.CurrentCell = Nothing
                        DataGridView2.EndEdit()
                        Dim ss = Convert.ToString(DataGridView10.Item(0, i).Tag)
                        ' The project's wires are stored in the Tag of column 0 as "^"-separated
                        ' entries, each with at least three "#"-separated parts. A shorter entry,
                        ' or an empty Tag, is skipped, so every wire row still gets one flag for
                        ' this project. Any other exception is caught at the end of this Try and
                        ' ends wire handling for this project only; the poles below run
                        ' in their own Try.
                        Dim s1() = ss.Split("^")
                        ' First pass: each existing wire row gets one more flag at the end of its
                        ' column 10 list for this project. The flag is "1" if the wire appears in
                        ' the project's wire list and "0" if it does not. This keeps the list's
                        ' positions in step with the projects as they are imported.
                        For i3 = 0 To Me.Database1DataSet1.Провода_Zalnonix.Rows.Count - 1 'поиск провода в таблице проводов
                            Dim matchProv = 0 'переменная проверки (если соответствуют значит равно 1)
                            For j1 = 0 To s1.Length - 1 'проход по массиву проводов/строке из DataGridView10 для поиска данных проводов в таблице проводов
                                Dim js = s1(j1).Split("#")
                                If js.Length < 3 Then Continue For
                                ' A wire matches when the three parts of a list entry, joined
                                ' without separators, equal items 1, 2 and 7 of the wire row
                                ' joined the same way. Only the first matching entry counts,
                                ' because of the Exit For below.
                                If js(0) + js(1) + js(2) = Me.Database1DataSet1.Провода_Zalnonix.Rows(i3).Item(1) + Me.Database1DataSet1.Провода_Zalnonix.Rows(i3).Item(2) + Me.Database1DataSet1.Провода_Zalnonix.Rows(i3).Item(7) Then
                                    ' TrimStart drops the leading "^" when column 10 was empty
                                    ' before. Example: "" becomes "1"; "1^0" with a match becomes
                                    ' "1^0^1".
                                    Me.Database1DataSet1.Провода_Zalnonix.Rows(i3).Item(10) = (Me.Database1DataSet1.Провода_Zalnonix.Rows(i3).Item(10) & "^1").TrimStart("^"c)
                                    matchProv = 1
                                    Exit For
                                End If
                            Next
                            If matchProv = 0 Then
                                Me.Database1DataSet1.Провода_Zalnonix.Rows(i3).Item(10) = (Me.Database1DataSet1.Провода_Zalnonix.Rows(i3).Item(10) & "^0").TrimStart("^"c)
                            End If
                        Next
                        ' Second pass over the same list entries. This time it looks in
                        ' DataGridView20 for wires still marked "2" that the project uses, and
                        ' inserts them into Провода_Zalnonix.
                        For j1 = 0 To s1.Length - 1 'проход по массиву проводов из DataGridView10 чтобы найти новые пров. которые нужно записать в базу
                            Dim st = s1(j1).Split("#")
                            If st.Length < 3 Then Continue For
                            For j2 = 0 To DataGridView20.RowCount - 1
                                ' The same three-part key is built from DataGridView20 columns 2,
                                ' 3 and 8. The Exit For at the end of this block means at most one
                                ' DataGridView20 row is inserted per list entry.
                                If st(0) + st(1) + st(2) = DataGridView20.Item(2, j2).Value + DataGridView20.Item(3, j2).Value + DataGridView20.Item(8, j2).Value And DataGridView20.Item(29, j2).Tag = "2" Then
                                    If ComboBox22.SelectedIndex <> 0 Then ComboBox22.SelectedIndex = 0
                                    ' Snapshot of the existing wire grid's ids and status Tags,
                                    ' taken once before the first wire insert, for the restore
                                    ' step after saving.
                                    If newprovProver = 0 Then 'проверка в первый раз
                                        For j = 0 To DataGridView2.RowCount - 1 ' загружаем все провода в массив NewProv
                                            NewProv(j, 0) = DataGridView2.Item(1, j).Value
                                            NewProv(j, 1) = DataGridView2.Item(29, j).Tag
                                        Next
                                        Try
                                            ' Same max-id scan as for Проект, done here on column
                                            ' 0 of Провода_Zalnonix. If an error occurs, the
                                            ' largest id found so far is kept.
                                            For i5 = 0 To Me.Database1DataSet1.Провода_Zalnonix.Rows.Count - 1  'находим наибольший id провода
                                                If Me.Database1DataSet1.Провода_Zalnonix.Rows(i5)(0) > max_id_prov_zalnonix Then
                                                    max_id_prov_zalnonix = Me.Database1DataSet1.Провода_Zalnonix.Rows(i5)(0)
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                        max_id_prov_zalnonix += 1
                                        newprovProver = 1 'если тип проверки первый (провода не были загруженны в таблицу) то равно 1 и больше не проверяем
                                    Else
                                        max_id_prov_zalnonix += 1
                                    End If
                                    ' DataGridView20 column k+1 fills item k. Items 6 and 9 are
                                    ' not set here, so they keep whatever NewRow gives them.
                                    Dim rowpProv1 As DataRow = Database1DataSet1.Провода_Zalnonix.NewRow()
                                    With rowpProv1
                                        .Item(0) = max_id_prov_zalnonix
                                        .Item(1) = DataGridView20.Item(2, j2).Value
                                        .Item(2) = DataGridView20.Item(3, j2).Value
                                        .Item(3) = DataGridView20.Item(4, j2).Value
                                        .Item(4) = DataGridView20.Item(5, j2).Value
                                        .Item(5) = DataGridView20.Item(6, j2).Value
                                        .Item(7) = DataGridView20.Item(8, j2).Value
                                        .Item(8) = DataGridView20.Item(9, j2).Value
                                        ' Item 10 first gets the candidate wire's raw flag list.
                                        ' The Try below rebuilds it in DataGridView1's project
                                        ' order. If the rebuild throws, for example when
                                        ' DataGridView10 has more rows than the list has flags,
                                        ' the raw value stays.
                                        .Item(10) = DataGridView20.Item(11, j2).Value
                                        Try
                                            ' Flag i8 of this list belongs to row i8 of
                                            ' DataGridView10, so its positions follow that grid's
                                            ' order.
                                            Dim arrIndexProjProv = DataGridView20.Item(11, j2).Value.ToString.Split("^")
                                            Dim strArrProjProv = "" 'строка проверяющая соотвествие проектов 
                                            ' The list is rebuilt with one flag for each
                                            ' DataGridView1 row, taken from the DataGridView10 row
                                            ' with the same name in column 2, or "0" if no such
                                            ' row exists. Example: DataGridView10 holds A and B
                                            ' with flags "1^0", and DataGridView1 holds B, C and
                                            ' A; the result is "0^0^1".
                                            For i7 = 0 To DataGridView1.RowCount - 1
                                                Dim proektProverka = 0
                                                For i8 = 0 To DataGridView10.RowCount - 1
                                                    If DataGridView10.Item(2, i8).Value = DataGridView1.Item(2, i7).Value Then
                                                        proektProverka = 1
                                                        If strArrProjProv = "" Then
                                                            strArrProjProv = arrIndexProjProv(i8)
                                                        Else
                                                            strArrProjProv = strArrProjProv & "^" & arrIndexProjProv(i8)
                                                        End If
                                                        Try
                                                            ' This runs only when the project uses this wire
                                                            ' (flag "1"). The last DataGridView1 row is left out
                                                            ' of this project-tag update.
                                                            If arrIndexProjProv(i8) = "1" And i7 <> DataGridView1.RowCount - 1 Then
                                                                ' Tests whether the DataGridView10 project's wire
                                                                ' list, with this one entry removed, equals the
                                                                ' DataGridView1 project's list. The entry is removed
                                                                ' either as "^entry" (when it is not first) or as
                                                                ' "entry^" (when it is first). Example:
                                                                ' "a#b#c^d#e#f" minus "^d#e#f" gives "a#b#c", which
                                                                ' matches a DataGridView1 Tag of "a#b#c".
                                                                If DataGridView10.Item(0, i8).Tag.ToString.Replace("^" + DataGridView20.Item(2, j2).Value + "#" + DataGridView20.Item(3, j2).Value + "#" + DataGridView20.Item(8, j2).Value, "") = DataGridView1.Item(0, i7).Tag Or DataGridView10.Item(0, i8).Tag.ToString.Replace(DataGridView20.Item(2, j2).Value + "#" + DataGridView20.Item(3, j2).Value + "#" + DataGridView20.Item(8, j2).Value + "^", "") = DataGridView1.Item(0, i7).Tag Then
                                                                    ' The DataGridView1 row takes the full list,
                                                                    ' including this wire. Because the cell 0 Tags are
                                                                    ' now equal, the check below is decided by the cell
                                                                    ' 1 Tags and the values in columns 3, 4 and 5.
                                                                    DataGridView1.Item(0, i7).Tag = DataGridView10.Item(0, i8).Tag
                                                                    Try
                                                                        ' If all of these are equal, both rows are shown as
                                                                        ' matching. Otherwise both are marked "0" and
                                                                        ' coloured red.
                                                                        If DataGridView10.Item(0, i8).Tag = DataGridView1.Item(0, i7).Tag And DataGridView10.Item(1, i8).Tag = DataGridView1.Item(1, i7).Tag And DataGridView10.Item(3, i8).Value = DataGridView1.Item(3, i7).Value And DataGridView10.Item(4, i8).Value = DataGridView1.Item(4, i7).Value And DataGridView10.Item(5, i8).Value = DataGridView1.Item(5, i7).Value Then 'Проефка проекта при условии что проект совпадает и только провод нужно запмсать
                                                                            DataGridView1.Item(9, i7).Tag = "1"
                                                                            DataGridView1.Item(9, i7).Tag = "1"
                                                                            DataGridView1.Item(9, i7).Value = My.Resources.равно
                                                                            DataGridView1.Item(9, i7).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                            DataGridView1.Item(2, i7).Style.ForeColor = Color.Black
                                                                            DataGridView1.Item(0, i7).Style.ForeColor = Color.Black
                                                                            DataGridView1.Item(4, i7).Style.ForeColor = Color.Black
                                                                            ' NewProj is updated with the new status and wire
                                                                            ' list as well. Without this, the restore loop after
                                                                            ' saving would bring back the old Tags.
                                                                            NewProj(i7, 0) = "1"
                                                                            NewProj(i7, 1) = DataGridView10.Item(0, i8).Tag
                                                                            ' The DataGridView10 row is switched to "1" here
                                                                            ' too. If the main loop has not reached it yet, it
                                                                            ' will be skipped there and not inserted as a
                                                                            ' separate project.
                                                                            DataGridView10.Item(9, i8).Tag = "1"
                                                                            DataGridView10.Item(9, i8).Value = My.Resources.равно
                                                                            DataGridView10.Item(9, i8).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                                            DataGridView10.Item(11, i8).Value = DBNull.Value
                                                                            DataGridView10.Item(11, i8).ToolTipText = ""
                                                                            DataGridView10.Item(2, i8).Style.ForeColor = Color.Black
                                                                            DataGridView10.Item(0, i8).Style.ForeColor = Color.Black
                                                                            DataGridView10.Item(4, i8).Style.ForeColor = Color.Black
                                                                        Else
                                                                            ' On a mismatch, the flag is "0" on both rows and in
                                                                            ' the snapshot. The wire list copied above is kept
                                                                            ' in the DataGridView1 Tag and in NewProj.
                                                                            DataGridView1.Item(9, i7).Tag = "0"
                                                                            DataGridView1.Item(9, i7).Value = My.Resources.Неравно
                                                                            DataGridView1.Item(9, i7).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                            DataGridView1.Item(2, i7).Style.ForeColor = Color.Red
                                                                            DataGridView1.Item(0, i7).Style.ForeColor = Color.Red
                                                                            DataGridView1.Item(4, i7).Style.ForeColor = Color.Red
                                                                            NewProj(i7, 0) = "0"
                                                                            NewProj(i7, 1) = DataGridView10.Item(0, i8).Tag
                                                                            DataGridView10.Item(9, i8).Tag = "0"
                                                                            DataGridView10.Item(9, i8).Value = My.Resources.Неравно
                                                                            DataGridView10.Item(9, i8).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                                            DataGridView10.Item(2, i8).Style.ForeColor = Color.Red
                                                                            DataGridView10.Item(0, i8).Style.ForeColor = Color.Red
                                                                            DataGridView10.Item(4, i8).Style.ForeColor = Color.Red
                                                                        End If
                                                                    Catch ex As Exception
                                                                    End Try
                                                                Else
                                                                    ' When the lists differ by more than this entry, the
                                                                    ' wire is appended to the DataGridView1 project's
                                                                    ' list, or becomes the whole list if the Tag was
                                                                    ' empty. The snapshot gets the same new list.
                                                                    If DataGridView1.Item(0, i7).Tag = "" Then
                                                                        DataGridView1.Item(0, i7).Tag = DataGridView20.Item(2, j2).Value + "#" + DataGridView20.Item(3, j2).Value + "#" + DataGridView20.Item(8, j2).Value
                                                                        NewProj(i7, 1) = DataGridView1.Item(0, i7).Tag
                                                                    Else
                                                                        DataGridView1.Item(0, i7).Tag = DataGridView1.Item(0, i7).Tag + "^" + DataGridView20.Item(2, j2).Value + "#" + DataGridView20.Item(3, j2).Value + "#" + DataGridView20.Item(8, j2).Value
                                                                        NewProj(i7, 1) = DataGridView1.Item(0, i7).Tag
                                                                    End If
                                                                End If
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                        ' Only the first DataGridView10 row with the same
                                                        ' name is used for each DataGridView1 row.
                                                        Exit For
                                                    End If
                                                Next
                                                ' A project with no same-named row in DataGridView10
                                                ' gets "0", so the rebuilt list keeps one flag per
                                                ' DataGridView1 row.
                                                If proektProverka = 0 Then
                                                    If strArrProjProv = "" Then
                                                        strArrProjProv = "0"
                                                    Else
                                                        strArrProjProv = strArrProjProv & "^" & "0"
                                                    End If
                                                End If
                                            Next
                                            ' Overwrites the raw value set above. This line is
                                            ' reached only if the whole rebuild ran without error.
                                            rowpProv1.Item(10) = strArrProjProv
                                        Catch ex As Exception
                                        End Try
                                        ' The remaining columns follow the same k+1 to k mapping,
                                        ' from column 12 up to column 28.
                                        .Item(11) = DataGridView20.Item(12, j2).Value
                                        .Item(12) = DataGridView20.Item(13, j2).Value
                                        .Item(13) = DataGridView20.Item(14, j2).Value
                                        .Item(14) = DataGridView20.Item(15, j2).Value
                                        .Item(15) = DataGridView20.Item(16, j2).Value
                                        .Item(16) = DataGridView20.Item(17, j2).Value
                                        .Item(17) = DataGridView20.Item(18, j2).Value
                                        .Item(18) = DataGridView20.Item(19, j2).Value
                                        .Item(19) = DataGridView20.Item(20, j2).Value
                                        .Item(20) = DataGridView20.Item(21, j2).Value
                                        .Item(21) = DataGridView20.Item(22, j2).Value
                                        .Item(22) = DataGridView20.Item(23, j2).Value
                                        .Item(23) = DataGridView20.Item(24, j2).Value
                                        .Item(24) = DataGridView20.Item(25, j2).Value
                                        .Item(25) = DataGridView20.Item(26, j2).Value
                                        .Item(26) = DataGridView20.Item(27, j2).Value
                                        .Item(27) = DataGridView20.Item(28, j2).Value
                                    End With
                                    Database1DataSet1.Провода_Zalnonix.Rows.Add(rowpProv1)
                                    ' Marks the candidate wire as matching, so a later entry or
                                    ' project with the same key finds no row marked "2" and does
                                    ' not insert it again.
                                    DataGridView20.Item(29, j2).Tag = "1"
                                    DataGridView20.Item(29, j2).Value = My.Resources.равно
                                    DataGridView20.Item(29, j2).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                    DataGridView20.Item(31, j2).Value = DBNull.Value
                                    DataGridView20.Item(2, j2).Style.ForeColor = Color.Black
                                    DataGridView20.Item(0, j2).Style.ForeColor = Color.Black
                                    DataGridView20.Item(3, j2).Style.ForeColor = Color.Black
                                    DataGridView20.Item(8, j2).Style.ForeColor = Color.Black
                                    Exit For
                                End If
                            Next
                        Next

                    Catch ex As Exception
                    End Try
                    Try

                        ' Poles belong to the project when DataGridView30 column 12 equals the
                        ' project name in DataGridView10 column 2. Every such pole still marked
                        ' "2" is inserted; there is no Exit For in this loop.
                        For n = 0 To DataGridView30.RowCount - 1
                            If DataGridView10.Item(2, i).Value = DataGridView30.Item(12, n).Value And DataGridView30.Item(27, n).Tag = "2" Then
                                If ComboBox23.SelectedIndex <> 0 Then ComboBox23.SelectedIndex = 0
                                ' Snapshot of the existing pole grid's ids and status Tags, taken
                                ' once, together with the max-id scan over Опора.
                                If newoporaProver = 0 Then 'проверка в первый раз
                                    For j = 0 To DataGridView3.RowCount - 1 ' загружаем все опоры в массив NewOpora
                                        NewOpora(j, 0) = DataGridView3.Item(1, j).Value
                                        NewOpora(j, 1) = DataGridView3.Item(27, j).Tag
                                    Next
                                    Try
                                        For i5 = 0 To Me.Database1DataSet1.Опора.Rows.Count - 1  'находим наибольший id опоры
                                            If Me.Database1DataSet1.Опора.Rows(i5)(0) > max_id_opora Then
                                                max_id_opora = Me.Database1DataSet1.Опора.Rows(i5)(0)
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    max_id_opora += 1
                                    newoporaProver = 1 'если тип проверки первый (опоры не были загруженны в таблицу) то равно 1 и больше не проверяем
                                Else
                                    max_id_opora += 1
                                End If
                                ' Items 0–4 are set first. The racks in column 5 are then inserted
                                ' into their own table before the pole row is finished below.
                                Dim rowOpora1 As DataRow = Database1DataSet1.Опора.NewRow()
                                With rowOpora1
                                    .Item(0) = max_id_opora
                                    .Item(1) = DataGridView30.Item(2, n).Value
                                    .Item(2) = DataGridView30.Item(3, n).Value
                                    .Item(3) = DataGridView30.Item(4, n).Value
                                    .Item(4) = DataGridView30.Item(5, n).Value
                                    Try
                                        DataGridView4.CurrentCell = Nothing
                                        ' Column 5 holds the pole's racks as a "^"-separated list.
                                        ' The rack grid is committed before its rows are read.
                                        Dim arrshtsj = DataGridView30.Item(5, n).Value.ToString.Split("^")
                                        DataGridView4.EndEdit()
                                        For i8 = 0 To arrshtsj.Length - 1
                                            For j1 = 0 To DataGridView40.RowCount - 1
                                                ' A rack matches when the list entry equals
                                                ' DataGridView40 column 2, "*", and column 12, and
                                                ' that rack is still marked "2". The Exit For below
                                                ' stops after the first matching rack for each
                                                ' entry.
                                                If arrshtsj(i8) = DataGridView40.Item(2, j1).Value + "*" + DataGridView40.Item(12, j1).Value And DataGridView40.Item(14, j1).Tag = "2" Then
                                                    If ComboBox24.SelectedIndex <> 0 Then ComboBox24.SelectedIndex = 0
                                                    ' The rack snapshot and max-id scan over _Стойка_ж_б
                                                    ' run once per click, however many poles carry
                                                    ' racks.
                                                    If newstoikaProver = 0 Then 'проверка в первый раз
                                                        For j = 0 To DataGridView4.RowCount - 1 ' загружаем все стойки в массив NewStoika
                                                            NewStoika(j, 0) = DataGridView4.Item(1, j).Value
                                                            NewStoika(j, 1) = DataGridView4.Item(14, j).Tag
                                                        Next
                                                        Try
                                                            For i5 = 0 To Me.Database1DataSet1._Стойка_ж_б.Rows.Count - 1  'находим наибольший id стойки
                                                                If Me.Database1DataSet1._Стойка_ж_б.Rows(i5)(0) > max_id_stoika Then
                                                                    max_id_stoika = Me.Database1DataSet1._Стойка_ж_б.Rows(i5)(0)
                                                                End If
                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                        max_id_stoika += 1
                                                        newstoikaProver = 1 'если тип проверки первый (стойки не были загруженны в таблицу) то равно 1 и больше не проверяем
                                                    Else
                                                        max_id_stoika += 1
                                                    End If
                                                    ' DataGridView40 column k+1 fills item k. Item 9 is
                                                    ' left unset.
                                                    Dim rowStoika1 As DataRow = Database1DataSet1._Стойка_ж_б.NewRow()
                                                    With rowStoika1
                                                        .Item(0) = max_id_stoika
                                                        .Item(1) = DataGridView40.Item(2, j1).Value
                                                        .Item(2) = DataGridView40.Item(3, j1).Value
                                                        .Item(3) = DataGridView40.Item(4, j1).Value
                                                        .Item(4) = DataGridView40.Item(5, j1).Value
                                                        .Item(5) = DataGridView40.Item(6, j1).Value
                                                        .Item(6) = DataGridView40.Item(7, j1).Value
                                                        .Item(7) = DataGridView40.Item(8, j1).Value
                                                        .Item(8) = DataGridView40.Item(9, j1).Value
                                                        .Item(10) = DataGridView40.Item(11, j1).Value
                                                        .Item(11) = DataGridView40.Item(12, j1).Value
                                                        .Item(12) = DataGridView40.Item(13, j1).Value
                                                    End With
                                                    Database1DataSet1._Стойка_ж_б.Rows.Add(rowStoika1)
                                                    ' Marks the rack as matching, so another pole that
                                                    ' lists the same rack does not insert it a second
                                                    ' time.
                                                    DataGridView40.Item(14, j1).Tag = "1"
                                                    DataGridView40.Item(14, j1).Value = My.Resources.равно
                                                    DataGridView40.Item(14, j1).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                                    DataGridView40.Item(16, j1).Value = DBNull.Value
                                                    DataGridView40.Item(2, j1).Style.ForeColor = Color.Black
                                                    DataGridView40.Item(0, j1).Style.ForeColor = Color.Black
                                                    DataGridView40.Item(12, j1).Style.ForeColor = Color.Black
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    ' The rest of the pole row is filled after the racks. Item 10
                                    ' is left unset, and column 11 of DataGridView30 is not
                                    ' copied.
                                    .Item(5) = DataGridView30.Item(6, n).Value
                                    .Item(6) = DataGridView30.Item(7, n).Value
                                    .Item(7) = DataGridView30.Item(8, n).Value
                                    .Item(8) = DataGridView30.Item(9, n).Value
                                    .Item(9) = DataGridView30.Item(10, n).Value
                                    .Item(11) = DataGridView30.Item(12, n).Value
                                    .Item(12) = DataGridView30.Item(13, n).Value
                                    Try
                                        DataGridView5.CurrentCell = Nothing
                                        ' Column 13 holds catalog items as "^"-separated groups.
                                        ' Each group is a "*"-separated run of triples, and the
                                        ' first element of each triple names an item.
                                        Dim arrshtsj = DataGridView30.Item(13, n).Value.ToString.Split("^")
                                        DataGridView5.EndEdit()
                                        For i8 = 0 To arrshtsj.Length - 1
                                            Dim arrln = arrshtsj(i8).Split("*")
                                            ' Dividing with / gives a Double bound, so only whole
                                            ' triples are visited. Example: 6 elements give 1 as
                                            ' the bound, so indices 0 and 3 are checked; 4
                                            ' elements give 0.33, so only index 0 is checked; 2
                                            ' elements give a negative bound, so none are checked.
                                            For j11 = 0 To arrln.Length / 3 - 1
                                                For j1 = 0 To DataGridView50.RowCount - 1
                                                    ' The item name is compared with DataGridView50
                                                    ' column 2, a space, and column 11, for items still
                                                    ' marked "2".
                                                    If arrln(j11 * 3) = DataGridView50.Item(2, j1).Value + " " + DataGridView50.Item(11, j1).Value And DataGridView50.Item(24, j1).Tag = "2" Then
                                                        If ComboBox21.SelectedIndex <> 0 Then ComboBox21.SelectedIndex = 0
                                                        ' The catalog snapshot and id counter are shared
                                                        ' with the column 17 loop below. Whichever loop
                                                        ' inserts first takes the snapshot, and ids keep
                                                        ' counting across both loops.
                                                        If newcatalogProver = 0 Then 'проверка в первый раз
                                                            For j = 0 To DataGridView5.RowCount - 1 ' загружаем все позиции в массив NewCatalog
                                                                NewCatalog(j, 0) = DataGridView5.Item(1, j).Value
                                                                NewCatalog(j, 1) = DataGridView5.Item(24, j).Tag
                                                            Next
                                                            Try
                                                                For i5 = 0 To Me.Database1DataSet1.Каталог.Rows.Count - 1  'находим наибольший id позиции каталога
                                                                    If Me.Database1DataSet1.Каталог.Rows(i5)(0) > max_id_catalog Then
                                                                        max_id_catalog = Me.Database1DataSet1.Каталог.Rows(i5)(0)
                                                                    End If
                                                                Next
                                                            Catch ex As Exception
                                                            End Try
                                                            max_id_catalog += 1
                                                            newcatalogProver = 1 'если тип проверки первый (позиции не были загруженны в таблицу) то равно 1 и больше не проверяем
                                                        Else
                                                            max_id_catalog += 1
                                                        End If
                                                        Dim rowCatalog1 As DataRow = Database1DataSet1.Каталог.NewRow()
                                                        With rowCatalog1
                                                            ' DataGridView50 column k+1 fills item k. Item 7 is
                                                            ' left unset.
                                                            .Item(0) = max_id_catalog
                                                            .Item(1) = DataGridView50.Item(2, j1).Value
                                                            .Item(2) = DataGridView50.Item(3, j1).Value
                                                            .Item(3) = DataGridView50.Item(4, j1).Value
                                                            .Item(4) = DataGridView50.Item(5, j1).Value
                                                            .Item(5) = DataGridView50.Item(6, j1).Value
                                                            .Item(6) = DataGridView50.Item(7, j1).Value
                                                            .Item(8) = DataGridView50.Item(9, j1).Value
                                                            .Item(9) = DataGridView50.Item(10, j1).Value
                                                            .Item(10) = DataGridView50.Item(11, j1).Value
                                                            .Item(11) = DataGridView50.Item(12, j1).Value
                                                            .Item(12) = DataGridView50.Item(13, j1).Value
                                                            .Item(13) = DataGridView50.Item(14, j1).Value
                                                            .Item(14) = DataGridView50.Item(15, j1).Value
                                                            .Item(15) = DataGridView50.Item(16, j1).Value
                                                            .Item(16) = DataGridView50.Item(17, j1).Value
                                                            .Item(17) = DataGridView50.Item(18, j1).Value
                                                            .Item(18) = DataGridView50.Item(19, j1).Value
                                                            .Item(19) = DataGridView50.Item(20, j1).Value
                                                            .Item(20) = DataGridView50.Item(21, j1).Value
                                                            .Item(21) = DataGridView50.Item(22, j1).Value
                                                            .Item(22) = DataGridView50.Item(23, j1).Value
                                                        End With
                                                        Database1DataSet1.Каталог.Rows.Add(rowCatalog1)
                                                        ' Marks the item as matching and clears column 26,
                                                        ' so the same item listed again later is not
                                                        ' inserted twice.
                                                        DataGridView50.Item(24, j1).Tag = "1"
                                                        DataGridView50.Item(24, j1).Value = My.Resources.равно
                                                        DataGridView50.Item(24, j1).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                        DataGridView50.Item(2, j1).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(3, j1).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(0, j1).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(11, j1).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(26, j1).Value = DBNull.Value
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    ' An empty or missing cell 14 is replaced with "" in the grid
                                    ' itself before it is copied, so item 13 gets an empty string.
                                    If DataGridView30.Item(14, n).Value = Nothing Then
                                        DataGridView30.Item(14, n).Value = ""
                                    End If

                                    .Item(13) = DataGridView30.Item(14, n).Value
                                    .Item(14) = DataGridView30.Item(15, n).Value
                                    .Item(15) = DataGridView30.Item(16, n).Value
                                    .Item(16) = DataGridView30.Item(17, n).Value
                                    Try
                                        ' Column 17 uses the same "^" and "*" layout, but each
                                        ' group starts with one extra element. The item name is
                                        ' therefore the second element of each triple.
                                        Dim arrshtkr = DataGridView30.Item(17, n).Value.ToString.Split("^")
                                        For i8 = 0 To arrshtkr.Length - 1
                                            Dim arrln = arrshtkr(i8).Split("*")
                                            ' Example: 7 elements give (7-1)/3-1 = 1, so indices 1
                                            ' and 4 are checked; 4 elements give 0, so only index
                                            ' 1 is checked.
                                            For j11 = 0 To (arrln.Length - 1) / 3 - 1
                                                For j1 = 0 To DataGridView50.RowCount - 1
                                                    If arrln(j11 * 3 + 1) = DataGridView50.Item(2, j1).Value + " " + DataGridView50.Item(11, j1).Value And DataGridView50.Item(24, j1).Tag = "2" Then
                                                        If ComboBox21.SelectedIndex <> 0 Then ComboBox21.SelectedIndex = 0
                                                        ' The flag, snapshot and counter shared with the
                                                        ' column 13 loop mean that items inserted here
                                                        ' continue the same id sequence.
                                                        If newcatalogProver = 0 Then 'проверка в первый раз
                                                            For j = 0 To DataGridView5.RowCount - 1 ' загружаем все позиции в массив NewCatalog
                                                                NewCatalog(j, 0) = DataGridView5.Item(1, j).Value
                                                                NewCatalog(j, 1) = DataGridView5.Item(24, j).Tag
                                                            Next
                                                            Try
                                                                For i5 = 0 To Me.Database1DataSet1.Каталог.Rows.Count - 1  'находим наибольший id позиции каталога
                                                                    If Me.Database1DataSet1.Каталог.Rows(i5)(0) > max_id_catalog Then
                                                                        max_id_catalog = Me.Database1DataSet1.Каталог.Rows(i5)(0)
                                                                    End If
                                                                Next
                                                            Catch ex As Exception
                                                            End Try
                                                            max_id_catalog += 1
                                                            newcatalogProver = 1 'если тип проверки первый (позиции не были загруженны в таблицу) то равно 1 и больше не проверяем
                                                        Else
                                                            max_id_catalog += 1
                                                        End If
                                                        Dim rowCatalog1 As DataRow = Database1DataSet1.Каталог.NewRow()
                                                        With rowCatalog1
                                                            .Item(0) = max_id_catalog
                                                            .Item(1) = DataGridView50.Item(2, j1).Value
                                                            .Item(2) = DataGridView50.Item(3, j1).Value
                                                            .Item(3) = DataGridView50.Item(4, j1).Value
                                                            .Item(4) = DataGridView50.Item(5, j1).Value
                                                            .Item(5) = DataGridView50.Item(6, j1).Value
                                                            .Item(6) = DataGridView50.Item(7, j1).Value
                                                            .Item(8) = DataGridView50.Item(9, j1).Value
                                                            .Item(9) = DataGridView50.Item(10, j1).Value
                                                            .Item(10) = DataGridView50.Item(11, j1).Value
                                                            .Item(11) = DataGridView50.Item(12, j1).Value
                                                            .Item(12) = DataGridView50.Item(13, j1).Value
                                                            .Item(13) = DataGridView50.Item(14, j1).Value
                                                            .Item(14) = DataGridView50.Item(15, j1).Value
                                                            .Item(15) = DataGridView50.Item(16, j1).Value
                                                            .Item(16) = DataGridView50.Item(17, j1).Value
                                                            .Item(17) = DataGridView50.Item(18, j1).Value
                                                            .Item(18) = DataGridView50.Item(19, j1).Value
                                                            .Item(19) = DataGridView50.Item(20, j1).Value
                                                            .Item(20) = DataGridView50.Item(21, j1).Value
                                                            .Item(21) = DataGridView50.Item(22, j1).Value
                                                            .Item(22) = DataGridView50.Item(23, j1).Value
                                                        End With
                                                        Database1DataSet1.Каталог.Rows.Add(rowCatalog1)
                                                        DataGridView50.Item(24, j1).Tag = "1"
                                                        DataGridView50.Item(24, j1).Value = My.Resources.равно
                                                        DataGridView50.Item(24, j1).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                                        DataGridView50.Item(2, j1).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(3, j1).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(0, j1).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(11, j1).Style.ForeColor = Color.Black
                                                        DataGridView50.Item(26, j1).Value = DBNull.Value
                                                        Exit For
                                                    End If
                                                Next
                                            Next
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    .Item(17) = DataGridView30.Item(18, n).Value
                                    .Item(18) = DataGridView30.Item(19, n).Value
                                    .Item(19) = DataGridView30.Item(20, n).Value
                                    .Item(20) = DataGridView30.Item(21, n).Value
                                    .Item(21) = DataGridView30.Item(22, n).Value
                                    ' An empty or missing cell 23 is stored as "".
                                    If DataGridView30.Item(23, n).Value <> Nothing Then
                                        .Item(22) = DataGridView30.Item(23, n).Value
                                    Else
                                        .Item(22) = ""
                                    End If
                                    ' Items 23–25 are always written as empty strings for imported
                                    ' poles.
                                    .Item(23) = ""
                                    .Item(24) = ""
                                    .Item(25) = ""
                                End With
                                ' The pole row is added only after its racks and catalog items
                                ' have been inserted into their tables.
                                Database1DataSet1.Опора.Rows.Add(rowOpora1)

                                ' Marks the pole as matching, so it is not inserted again for
                                ' another project with the same name.
                                DataGridView30.Item(27, n).Tag = "1"
                                DataGridView30.Item(27, n).Value = My.Resources.равно
                                DataGridView30.Item(27, n).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                DataGridView30.Item(29, n).Value = DBNull.Value
                                DataGridView30.Item(2, n).Style.ForeColor = Color.Black
                                DataGridView30.Item(0, n).Style.ForeColor = Color.Black
                                DataGridView30.Item(3, n).Style.ForeColor = Color.Black
                                DataGridView30.Item(12, n).Style.ForeColor = Color.Black
                            End If
                        Next

                    Catch ex As Exception
                    End Try


                End If
            Next
            ' Saving happens only after the main loop. All inserts of one kind go to the database
            ' in one TableAdapter call, and only for tables that received rows.
            If newproektProver = 1 Then
                ' DataGridView1.Update only repaints the grid. The data is saved by the
                ' TableAdapter call.
                DataGridView1.Update()
                ПроектTableAdapter1.Update(Me.Database1DataSet1.Проект)
                ' AcceptChanges marks the saved rows as unchanged, so a later save does not send
                ' them again.
                Database1DataSet1.Проект.AcceptChanges()
                Try
                    ' Column 0 shows 1-based row order, so rows 0, 1 and 2 display "1", "2" and
                    ' "3".
                    For i = 0 To DataGridView1.RowCount - 1
                        DataGridView1.Item(0, i).Value = CStr(i + 1)
                        ' The snapshot row whose column 3 id equals the value in cell 1 gives back
                        ' that row's status, wire list and cell 1 Tag. This includes the projects
                        ' appended above.
                        For j = 0 To colrowproj
                            If DataGridView1.Item(1, i).Value = NewProj(j, 3) Then
                                DataGridView1.Item(9, i).Tag = NewProj(j, 0)
                                DataGridView1.Item(0, i).Tag = NewProj(j, 1)
                                DataGridView1.Item(1, i).Tag = NewProj(j, 2)
                                ' Status "0" shows the not-equal icon in red, "1" the equals icon
                                ' in black, and "2" the plus icon in red. Any other value leaves
                                ' the icon and colours as they were.
                                If NewProj(j, 0) = "0" Then
                                    DataGridView1.Item(9, i).Value = My.Resources.Неравно
                                    DataGridView1.Item(9, i).ToolTipText = "Проекты НЕ соответствуют!!!"
                                    DataGridView1.Item(2, i).Style.ForeColor = Color.Red
                                    DataGridView1.Item(0, i).Style.ForeColor = Color.Red
                                    DataGridView1.Item(4, i).Style.ForeColor = Color.Red
                                End If
                                If NewProj(j, 0) = "1" Then
                                    DataGridView1.Item(9, i).Value = My.Resources.равно
                                    DataGridView1.Item(9, i).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                    DataGridView1.Item(2, i).Style.ForeColor = Color.Black
                                    DataGridView1.Item(0, i).Style.ForeColor = Color.Black
                                    DataGridView1.Item(4, i).Style.ForeColor = Color.Black
                                End If
                                If NewProj(j, 0) = "2" Then
                                    DataGridView1.Item(9, i).Value = My.Resources.Плюс
                                    DataGridView1.Item(9, i).ToolTipText = "Новый типовой проект!!!"
                                    DataGridView1.Item(2, i).Style.ForeColor = Color.Red
                                    DataGridView1.Item(0, i).Style.ForeColor = Color.Red
                                    DataGridView1.Item(4, i).Style.ForeColor = Color.Red
                                End If
                                Exit For
                            End If
                        Next
                    Next
                    ' Any row whose status Tag is still empty after the restore is shown as
                    ' matching.
                    For i9 = 0 To DataGridView1.RowCount - 1
                        If DataGridView1.Item(9, i9).Tag = "" Or DataGridView1.Item(9, i9).Tag = Nothing Then
                            DataGridView1.Item(9, i9).Tag = "1"
                            DataGridView1.Item(9, i9).Value = My.Resources.равно
                            DataGridView1.Item(9, i9).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                            DataGridView1.Item(2, i9).Style.ForeColor = Color.Black
                            DataGridView1.Item(0, i9).Style.ForeColor = Color.Black
                            DataGridView1.Item(4, i9).Style.ForeColor = Color.Black
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If

            ' Wires are saved when a project was added even if no wire was inserted. The first
            ' wire pass appended a flag to column 10 of every existing wire row for each project.
            If newprovProver = 1 Or newproektProver = 1 Then
                DataGridView2.Update()
                Провода_ZalnonixTableAdapter.Update(Me.Database1DataSet1.Провода_Zalnonix)
                Database1DataSet1.Провода_Zalnonix.AcceptChanges()
                Try
                For i = 0 To DataGridView2.RowCount - 1
                    DataGridView2.Item(0, i).Value = CStr(i + 1)
                    ' Only the snapshot rows up to colrowprov are searched. When no wire was
                    ' inserted, NewProv was never filled. Rows without a match keep their Tag and
                    ' are handled by the empty-Tag loop below.
                    For j = 0 To colrowprov
                        If DataGridView2.Item(1, i).Value = NewProv(j, 0) Then
                            DataGridView2.Item(29, i).Tag = NewProv(j, 1)
                            If NewProv(j, 1) = "0" Then
                                DataGridView2.Item(29, i).Value = My.Resources.Неравно
                                DataGridView2.Item(29, i).ToolTipText = "Провода НЕ соответствуют!!!"
                                DataGridView2.Item(2, i).Style.ForeColor = Color.Red
                                DataGridView2.Item(0, i).Style.ForeColor = Color.Red
                                DataGridView2.Item(3, i).Style.ForeColor = Color.Red
                                DataGridView2.Item(8, i).Style.ForeColor = Color.Red
                            End If
                            If NewProv(j, 1) = "1" Then
                                DataGridView2.Item(29, i).Value = My.Resources.равно
                                DataGridView2.Item(29, i).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                DataGridView2.Item(2, i).Style.ForeColor = Color.Black
                                DataGridView2.Item(0, i).Style.ForeColor = Color.Black
                                DataGridView2.Item(3, i).Style.ForeColor = Color.Black
                                DataGridView2.Item(8, i).Style.ForeColor = Color.Black
                            End If
                            If NewProv(j, 1) = "2" Then
                                DataGridView2.Item(29, i).Value = My.Resources.Плюс
                                DataGridView2.Item(29, i).ToolTipText = "Новый провод!!!"
                                DataGridView2.Item(2, i).Style.ForeColor = Color.Red
                                DataGridView2.Item(0, i).Style.ForeColor = Color.Red
                                DataGridView2.Item(3, i).Style.ForeColor = Color.Red
                                DataGridView2.Item(8, i).Style.ForeColor = Color.Red
                            End If
                            Exit For
                        End If
                    Next
                Next
                ' Any wire row with an empty status Tag is shown as matching.
                For i9 = 0 To DataGridView2.RowCount - 1
                    If DataGridView2.Item(29, i9).Tag = "" Or DataGridView2.Item(29, i9).Tag = Nothing Then
                        DataGridView2.Item(29, i9).Tag = "1"
                        DataGridView2.Item(29, i9).Value = My.Resources.равно
                        DataGridView2.Item(29, i9).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                        DataGridView2.Item(2, i9).Style.ForeColor = Color.Black
                        DataGridView2.Item(0, i9).Style.ForeColor = Color.Black
                        DataGridView2.Item(3, i9).Style.ForeColor = Color.Black
                        DataGridView2.Item(8, i9).Style.ForeColor = Color.Black
                    End If
                Next
                Catch ex As Exception
                End Try
            End If

            ' Poles are saved only if at least one pole was inserted. The restore below uses the
            ' same id lookup and icon rules as for projects and wires.
            If newoporaProver = 1 Then
                DataGridView3.Update()
                ОпораTableAdapter.Update(Me.Database1DataSet1.Опора)
                Database1DataSet1.Опора.AcceptChanges()
                Try
                    For i = 0 To DataGridView3.RowCount - 1
                        DataGridView3.Item(0, i).Value = CStr(i + 1)
                        ' Only rows present in the pole snapshot are searched, up to its fixed
                        ' last index.
                        For j = 0 To colrowopora
                            If DataGridView3.Item(1, i).Value = NewOpora(j, 0) Then
                                DataGridView3.Item(27, i).Tag = NewOpora(j, 1)
                                If NewOpora(j, 1) = "0" Then
                                    DataGridView3.Item(27, i).Value = My.Resources.Неравно
                                    DataGridView3.Item(27, i).ToolTipText = "Опоры НЕ соответствуют!!!"
                                    DataGridView3.Item(2, i).Style.ForeColor = Color.Red
                                    DataGridView3.Item(0, i).Style.ForeColor = Color.Red
                                    DataGridView3.Item(3, i).Style.ForeColor = Color.Red
                                    DataGridView3.Item(12, i).Style.ForeColor = Color.Red
                                End If
                                If NewOpora(j, 1) = "1" Then
                                    DataGridView3.Item(27, i).Value = My.Resources.равно
                                    DataGridView3.Item(27, i).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                    DataGridView3.Item(2, i).Style.ForeColor = Color.Black
                                    DataGridView3.Item(0, i).Style.ForeColor = Color.Black
                                    DataGridView3.Item(3, i).Style.ForeColor = Color.Black
                                    DataGridView3.Item(12, i).Style.ForeColor = Color.Black
                                End If
                                If NewOpora(j, 1) = "2" Then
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
                    ' Any pole row with an empty status Tag is shown as matching.
                    For i9 = 0 To DataGridView3.RowCount - 1
                        If DataGridView3.Item(27, i9).Tag = "" Or DataGridView3.Item(27, i9).Tag = Nothing Then
                            DataGridView3.Item(27, i9).Tag = "1"
                            DataGridView3.Item(27, i9).Value = My.Resources.равно
                            DataGridView3.Item(27, i9).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                            DataGridView3.Item(2, i9).Style.ForeColor = Color.Black
                            DataGridView3.Item(0, i9).Style.ForeColor = Color.Black
                            DataGridView3.Item(3, i9).Style.ForeColor = Color.Black
                            DataGridView3.Item(12, i9).Style.ForeColor = Color.Black
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
            ' Racks are saved only when a rack was inserted. This is independent of whether poles
            ' were saved.
            If newstoikaProver = 1 Then
                DataGridView4.Update()
                Стойка_ж_бTableAdapter.Update(Me.Database1DataSet1._Стойка_ж_б)
                Database1DataSet1._Стойка_ж_б.AcceptChanges()
                Try
                    For i = 0 To DataGridView4.RowCount - 1
                        DataGridView4.Item(0, i).Value = CStr(i + 1)
                        For j = 0 To colrowstoika
                            If DataGridView4.Item(1, i).Value = NewStoika(j, 0) Then
                                DataGridView4.Item(14, i).Tag = NewStoika(j, 1)
                                If NewStoika(j, 1) = "0" Then
                                    DataGridView4.Item(14, i).Value = My.Resources.Неравно
                                    DataGridView4.Item(14, i).ToolTipText = "Стойки НЕ соответствуют!!!"
                                    DataGridView4.Item(2, i).Style.ForeColor = Color.Red
                                    DataGridView4.Item(0, i).Style.ForeColor = Color.Red
                                    DataGridView4.Item(12, i).Style.ForeColor = Color.Red
                                End If
                                If NewStoika(j, 1) = "1" Then
                                    DataGridView4.Item(14, i).Value = My.Resources.равно
                                    DataGridView4.Item(14, i).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                    DataGridView4.Item(2, i).Style.ForeColor = Color.Black
                                    DataGridView4.Item(0, i).Style.ForeColor = Color.Black
                                    DataGridView4.Item(12, i).Style.ForeColor = Color.Black
                                End If
                                If NewStoika(j, 1) = "2" Then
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
                    ' Any rack row with an empty status Tag is shown as matching.
                    For i9 = 0 To DataGridView4.RowCount - 1
                        If DataGridView4.Item(14, i9).Tag = "" Or DataGridView4.Item(14, i9).Tag = Nothing Then
                            DataGridView4.Item(14, i9).Tag = "1"
                            DataGridView4.Item(14, i9).Value = My.Resources.равно
                            DataGridView4.Item(14, i9).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                            DataGridView4.Item(2, i9).Style.ForeColor = Color.Black
                            DataGridView4.Item(0, i9).Style.ForeColor = Color.Black
                            DataGridView4.Item(12, i9).Style.ForeColor = Color.Black
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
            ' Catalog items are saved if either of the two catalog loops inserted at least one
            ' item.
            If newcatalogProver = 1 Then
                DataGridView5.Update()
                КаталогTableAdapter.Update(Me.Database1DataSet1.Каталог)
                Database1DataSet1.Каталог.AcceptChanges()
                Try
                    For i = 0 To DataGridView5.RowCount - 1
                        DataGridView5.Item(0, i).Value = CStr(i + 1)
                        For j = 0 To colrowcatalog
                            If DataGridView5.Item(1, i).Value = NewCatalog(j, 0) Then
                                DataGridView5.Item(24, i).Tag = NewCatalog(j, 1)
                                If NewCatalog(j, 1) = "0" Then
                                    DataGridView5.Item(24, i).Value = My.Resources.Неравно
                                    DataGridView5.Item(24, i).ToolTipText = "Позиции НЕ соответствуют!!!"
                                    DataGridView5.Item(2, i).Style.ForeColor = Color.Red
                                    DataGridView5.Item(3, i).Style.ForeColor = Color.Red
                                    DataGridView5.Item(0, i).Style.ForeColor = Color.Red
                                    DataGridView5.Item(11, i).Style.ForeColor = Color.Red
                                End If
                                If NewCatalog(j, 1) = "1" Then
                                    DataGridView5.Item(24, i).Value = My.Resources.равно
                                    DataGridView5.Item(24, i).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                    DataGridView5.Item(2, i).Style.ForeColor = Color.Black
                                    DataGridView5.Item(3, i).Style.ForeColor = Color.Black
                                    DataGridView5.Item(0, i).Style.ForeColor = Color.Black
                                    DataGridView5.Item(11, i).Style.ForeColor = Color.Black
                                End If
                                If NewCatalog(j, 1) = "2" Then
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
                    ' Any catalog row with an empty status Tag is shown as matching.
                    For i9 = 0 To DataGridView5.RowCount - 1
                        If DataGridView5.Item(24, i9).Tag = "" Or DataGridView5.Item(24, i9).Tag = Nothing Then
                            DataGridView5.Item(24, i9).Tag = "1"
                            DataGridView5.Item(24, i9).Value = My.Resources.равно
                            DataGridView5.Item(24, i9).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                            DataGridView5.Item(2, i9).Style.ForeColor = Color.Black
                            DataGridView5.Item(3, i9).Style.ForeColor = Color.Black
                            DataGridView5.Item(0, i9).Style.ForeColor = Color.Black
                            DataGridView5.Item(11, i9).Style.ForeColor = Color.Black
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
            Dim toast09 As ToastForm
            Try
                ' Random.Next returns its lower bound when both bounds are equal, so the toast
                ' always gets 2000 and a height of 100. Any error while showing it is ignored.
                toast09 = New ToastForm(rng.Next(2000, 2000), "Типовые проекты добавлены!!!") With {.Height = rng.Next(100, 100)}
                toast09.Show()
            Catch ex As Exception
            End Try
            ' The selection is cleared first, so that after the import only the last row of
            ' DataGridView1 is selected.
            DataGridView1.ClearSelection()
            ' Selects the last row of DataGridView1. With no rows there is nothing to select.
            If DataGridView1.RowCount > 0 Then
                DataGridView1.CurrentCell = DataGridView1(0, DataGridView1.RowCount - 1)
                DataGridView1.Item(0, DataGridView1.RowCount - 1).Selected = True
            End If
        Catch ex As Exception
            ' Errors that escape the inner Try blocks end the import at that point. Tables already
            ' saved before the error stay saved.
            MsgBox("Ошибка при добавлении типовых проектов: " & ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
        End Try
        ' Runs after a normal finish, after a negative answer and after an error. It brings back
        ' the toolbar items hidden at the start.
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub
End Class
