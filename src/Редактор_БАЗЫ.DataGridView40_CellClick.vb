' Handles clicks in the imported stands grid, DataGridView40, either by comparing a stand with the
' stands already in the base or by adding it to the base. A comparison click fills an 11-row
' property sheet on the info form from the clicked row. If DataGridView4 has a row with the same
' mark and manufacturer, it also fills a second sheet and flags each property that differs. An add
' click asks for confirmation, builds a new _Стойка_ж_б row with the next free ID, and saves it
' through the table adapter. It then repaints the status markers of DataGridView4 from a snapshot
' taken before the row was added, and the toolbar shows a busy look until the label en restores
' it.
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Handles clicks on the imported stands grid. Column 15 opens the comparison window. Column 16
    ''' adds the stand, but only when column 14's Tag is "2". A failed add or save is reported and
    ''' the stand is left new; every other exception is swallowed, and control always ends at en.
    ''' </summary>
    Private Sub DataGridView40_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView40.CellClick
        ' The outer Try swallows any exception, and the toolbar reset after en still runs because
        ' it sits outside this block.
        Try


            '_____________________________________________________
            If e.ColumnIndex = 15 Then

                With TELREVAN.Редактор_БАЗЫ_Info
                    ' Dropping RowCount to 0 first discards the rows from the previous comparison,
                    ' including their red ForeColor, before 11 fresh rows are created, one per
                    ' property.
                    .DataGridView1.RowCount = 0
                    .DataGridView2.RowCount = 0

                    .DataGridView1.RowCount = 11
                    .DataGridView2.RowCount = 11
                    ' The window starts in single-sheet form, with the marker column hidden, the
                    ' left panel collapsed and a narrow size; it is widened only when a matching
                    ' base row is found below.
                    .DataGridView1.Columns(2).Visible = False
                    .SplitContainer1.Panel1Collapsed = True
                    .Width = 600
                    .Height = 310

                    ' DataGridView2 holds the clicked imported stand, with the label in column 1
                    ' and the value in column 0; grid column 10 is not used, so grid columns 11 to
                    ' 13 fill sheet rows 8 to 10.
                    .DataGridView2.Item(1, 0).Value = "Марка стойки"
                    .DataGridView2.Item(0, 0).Value = Me.DataGridView40.Item(2, e.RowIndex).Value
                    .DataGridView2.Item(1, 1).Value = "Описание стойки"
                    .DataGridView2.Item(0, 1).Value = Me.DataGridView40.Item(3, e.RowIndex).Value
                    .DataGridView2.Item(1, 2).Value = "Длина стойки, мм"
                    .DataGridView2.Item(0, 2).Value = Me.DataGridView40.Item(4, e.RowIndex).Value
                    .DataGridView2.Item(1, 3).Value = "Объём стойки, м³"
                    .DataGridView2.Item(0, 3).Value = Me.DataGridView40.Item(5, e.RowIndex).Value
                    .DataGridView2.Item(1, 4).Value = "Масса стойки, т"
                    .DataGridView2.Item(0, 4).Value = Me.DataGridView40.Item(6, e.RowIndex).Value
                    .DataGridView2.Item(1, 5).Value = "Изгибающий момент, тс·м"
                    .DataGridView2.Item(0, 5).Value = Me.DataGridView40.Item(7, e.RowIndex).Value
                    .DataGridView2.Item(1, 6).Value = "Морозостойкость"
                    .DataGridView2.Item(0, 6).Value = Me.DataGridView40.Item(8, e.RowIndex).Value
                    .DataGridView2.Item(1, 7).Value = "Водонепроницаемость"
                    .DataGridView2.Item(0, 7).Value = Me.DataGridView40.Item(9, e.RowIndex).Value
                    .DataGridView2.Item(1, 8).Value = "Тип стойки"
                    .DataGridView2.Item(0, 8).Value = Me.DataGridView40.Item(11, e.RowIndex).Value
                    .DataGridView2.Item(1, 9).Value = "Завод-изготовитель"
                    .DataGridView2.Item(0, 9).Value = Me.DataGridView40.Item(12, e.RowIndex).Value
                    .DataGridView2.Item(1, 10).Value = "ГОСТ"
                    .DataGridView2.Item(0, 10).Value = Me.DataGridView40.Item(13, e.RowIndex).Value


                    If Me.DataGridView40.RowCount <> 0 Then
                        For j As Integer = 0 To Me.DataGridView4.RowCount - 1

                            ' The match key is column 2 plus column 12, the mark and the
                            ' manufacturer; with String cells + concatenates, so mark "A1" from
                            ' plant "P" gives "A1P" on both sides. With no match, or an empty
                            ' DataGridView4, the window stays single-sheet.
                            If Me.DataGridView40.Item(2, e.RowIndex).Value +
                        Me.DataGridView40.Item(12, e.RowIndex).Value = Me.DataGridView4.Item(2, j).Value +
                                Me.DataGridView4.Item(12, j).Value Then
                                ' The matching base row fills DataGridView1 in the mirrored
                                ' layout, with the label in column 0 and the value in column 1,
                                ' leaving column 2 for the marker image.
                                .DataGridView1.Item(0, 0).Value = "Марка стойки"
                                .DataGridView1.Item(1, 0).Value = Me.DataGridView4.Item(2, j).Value
                                .DataGridView1.Item(0, 1).Value = "Описание стойки"
                                .DataGridView1.Item(1, 1).Value = Me.DataGridView4.Item(3, j).Value
                                .DataGridView1.Item(0, 2).Value = "Длина стойки, мм"
                                .DataGridView1.Item(1, 2).Value = Me.DataGridView4.Item(4, j).Value
                                .DataGridView1.Item(0, 3).Value = "Объём стойки, м³"
                                .DataGridView1.Item(1, 3).Value = Me.DataGridView4.Item(5, j).Value
                                .DataGridView1.Item(0, 4).Value = "Масса стойки, т"
                                .DataGridView1.Item(1, 4).Value = Me.DataGridView4.Item(6, j).Value
                                .DataGridView1.Item(0, 5).Value = "Изгибающий момент, тс·м"
                                .DataGridView1.Item(1, 5).Value = Me.DataGridView4.Item(7, j).Value
                                .DataGridView1.Item(0, 6).Value = "Морозостойкость"
                                .DataGridView1.Item(1, 6).Value = Me.DataGridView4.Item(8, j).Value
                                .DataGridView1.Item(0, 7).Value = "Водонепроницаемость"
                                .DataGridView1.Item(1, 7).Value = Me.DataGridView4.Item(9, j).Value
                                .DataGridView1.Item(0, 8).Value = "Тип стойки"
                                .DataGridView1.Item(1, 8).Value = Me.DataGridView4.Item(11, j).Value
                                .DataGridView1.Item(0, 9).Value = "Завод-изготовитель"
                                .DataGridView1.Item(1, 9).Value = Me.DataGridView4.Item(12, j).Value
                                .DataGridView1.Item(0, 10).Value = "ГОСТ"
                                .DataGridView1.Item(1, 10).Value = Me.DataGridView4.Item(13, j).Value

                                Try
                                    ' Each of the 11 values is compared with the value in the same
                                    ' row of DataGridView2: equal gets the равно image, and
                                    ' unequal gets Неравно with both values turned red. An
                                    ' exception stops the marking at that row, but the window is
                                    ' still widened and shown.
                                    For i As Integer = 0 To 10
                                        If .DataGridView1.Item(1, i).Value = .DataGridView2.Item(0, i).Value Then
                                            .DataGridView1.Item(2, i).Value = My.Resources.равно
                                        Else
                                            .DataGridView1.Item(2, i).Value = My.Resources.Неравно
                                            .DataGridView1.Item(1, i).Style.ForeColor = Color.Red
                                            .DataGridView2.Item(0, i).Style.ForeColor = Color.Red
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                ' Showing the marker column, uncovering the left panel and
                                ' doubling the width puts the base sheet beside the imported one.
                                .DataGridView1.Columns(2).Visible = True
                                .SplitContainer1.Panel1Collapsed = False
                                .Width = 1200
                                ' Only the first matching base row is compared.
                                Exit For

                            End If

                        Next
                    End If


                    .Text = "Информация по стойке опоры"
                    ' Show(Me) makes this editor the owner. The current cell and selection are
                    ' cleared after the form is shown so that no cell is left highlighted.
                    .Show(Me)
                    .DataGridView1.CurrentCell = Nothing
                    .DataGridView1.ClearSelection()
                    .DataGridView2.CurrentCell = Nothing
                    .DataGridView2.ClearSelection()
                End With

            End If


            '_____________________________________________________
            If e.ColumnIndex = 16 Then
                ' Tag "2" in column 14 marks a stand not yet in the base, the same tag that is
                ' paired with the Плюс image and the new-stand tooltip; rows tagged "1" or "0"
                ' ignore the add click.
                If DataGridView40.Item(14, e.RowIndex).Tag = "2" Then

                    Dim ret As Microsoft.VisualBasic.MsgBoxResult,
               vPrompt As String,
               vTitle As String,
               vButtons As MsgBoxStyle

                    ' The mark from column 2 appears on its own line after vbCr.
                    vPrompt = "Вы уверены, что хотите добавить стойку " + vbCr + Me.DataGridView40.Item(2, e.RowIndex).Value + " ???"

                    vButtons = vbYesNoCancel
                    vTitle = "Сообщение"
                    ret = MsgBox(vPrompt, vButtons + vbQuestion + TopMostMsg, vTitle)

                    ' Only Yes continues; every other answer jumps to en, which restores the
                    ' toolbar.
                    If ret = vbNo Or ret = vbCancel Or ret = vbAbort Or ret = vbIgnore Then GoTo en

                    ' While adding, the toolbar shows only ToolStripTextBox1, and Update repaints
                    ' at once so the change is visible before the work starts.
                    Me.ToolStripTextBox1.Visible = True
                    Me.ToolStripLabel1.Visible = False
                    Me.ToolStripButton14.Visible = False
                    Me.ToolStripSplitButton1.Visible = False
                    Me.Update()

                    If ComboBox24.SelectedIndex <> 0 Then
                        ComboBox24.SelectedIndex = 0
                    End If

                    ' val0 is a snapshot of DataGridView4 taken before the new row exists. Slot 0
                    ' holds each row's column 1 value and slot 1 its column 14 Tag, and ab is the
                    ' last index. With an empty grid the upper bound is -1, so the restore loop
                    ' finds nothing.
                    Dim val0(DataGridView4.RowCount - 1, 2) As String
                    Dim ab As Integer = DataGridView4.RowCount - 1
                    Dim aa As Integer = 0
                    Dim i As Integer = 0

                    Try
                        DataGridView4.CurrentCell = Nothing

                        For jj = 0 To DataGridView4.RowCount - 1
                            val0(jj, 0) = DataGridView4.Item(1, jj).Value
                            val0(jj, 1) = DataGridView4.Item(14, jj).Tag
                        Next

                        Dim nomer As Integer
                        nomer = e.RowIndex

                        If ComboBox24.SelectedIndex <> 0 Then
                            ComboBox24.SelectedIndex = 0
                        End If


                        ' Because aa starts at 0, the ID comes from a scan of the whole table: i
                        ' becomes the largest column 0 value, then i + 1. IDs 3, 7 and 5 give 8,
                        ' and an empty table gives 1. A scan exception is swallowed and leaves the
                        ' largest value seen so far.
                        If aa = 0 Then
                            Try
                                For ii = 0 To Me.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                    If Me.Database1DataSet1._Стойка_ж_б.Rows(ii).Item(0) > i Then
                                        i = Me.Database1DataSet1._Стойка_ж_б.Rows(ii).Item(0)
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            i = i + 1
                            ' aa = 1 tells the save step below that a row was built.
                            aa = 1
                        Else
                            i = i + 1
                        End If

                        Dim NewRow As System.Data.DataRow
                        ' Item 0 takes the new ID, and item k takes grid column k + 1 of the
                        ' clicked row; item 9 and grid column 10 are left out, as in the
                        ' comparison sheet.
                        NewRow = Me.Database1DataSet1._Стойка_ж_б.NewRow()
                        With NewRow
                            .Item(0) = i
                            .Item(1) = Me.DataGridView40.Item(2, nomer).Value
                            .Item(2) = Me.DataGridView40.Item(3, nomer).Value
                            .Item(3) = Me.DataGridView40.Item(4, nomer).Value
                            .Item(4) = Me.DataGridView40.Item(5, nomer).Value
                            .Item(5) = Me.DataGridView40.Item(6, nomer).Value
                            .Item(6) = Me.DataGridView40.Item(7, nomer).Value
                            .Item(7) = Me.DataGridView40.Item(8, nomer).Value
                            .Item(8) = Me.DataGridView40.Item(9, nomer).Value
                            .Item(10) = Me.DataGridView40.Item(11, nomer).Value
                            .Item(11) = Me.DataGridView40.Item(12, nomer).Value
                            .Item(12) = Me.DataGridView40.Item(13, nomer).Value
                        End With
                        ' The row enters the DataTable only as Added; nothing reaches the database
                        ' until the adapter Update below.
                        Me.Database1DataSet1._Стойка_ж_б.Rows.Add(NewRow)

                        ' The imported row is now shown as matching, with tag "1", the равно
                        ' image, black text and column 16 cleared to DBNull. A second add click is
                        ' ignored because the tag is no longer "2".
                        Me.DataGridView40.Item(14, nomer).Tag = "1"
                        Me.DataGridView40.Item(14, nomer).Value = My.Resources.равно
                        Me.DataGridView40.Item(14, nomer).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                        Me.DataGridView40.Item(16, nomer).Value = DBNull.Value
                        Me.DataGridView40.Item(2, nomer).Style.ForeColor = Color.Black
                        Me.DataGridView40.Item(0, nomer).Style.ForeColor = Color.Black
                        Me.DataGridView40.Item(12, nomer).Style.ForeColor = Color.Black

                    Catch ex As Exception
                        ' An error while building or adding the row is reported, and the save is
                        ' skipped.
                        MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                        GoTo en
                    End Try


                    If aa = 1 Then
                        Me.DataGridView4.Update()
                        Try
                            ' Update writes the Added row to the database through the table
                            ' adapter.
                            Me.Стойка_ж_бTableAdapter.Update(Me.Database1DataSet1._Стойка_ж_б)
                        Catch ex As Exception
                            ' The loop walks the table from the end and calls RejectChanges on
                            ' Added rows carrying the new ID, which removes them. Going backward
                            ' keeps the remaining indexes valid as rows disappear. The imported
                            ' row then goes back to its new-stand look, so the user can try again.
                            For gfd = Me.Database1DataSet1._Стойка_ж_б.Rows.Count - 1 To 0 Step -1
                                If Me.Database1DataSet1._Стойка_ж_б.Rows(gfd).RowState = DataRowState.Added AndAlso Me.Database1DataSet1._Стойка_ж_б.Rows(gfd).Item(0) = i Then Me.Database1DataSet1._Стойка_ж_б.Rows(gfd).RejectChanges()
                            Next
                            Me.DataGridView40.Item(14, e.RowIndex).Tag = "2"
                            Me.DataGridView40.Item(14, e.RowIndex).Value = My.Resources.Плюс
                            Me.DataGridView40.Item(14, e.RowIndex).ToolTipText = "Новая стойка!!!"
                            Me.DataGridView40.Item(2, e.RowIndex).Style.ForeColor = Color.Red
                            Me.DataGridView40.Item(0, e.RowIndex).Style.ForeColor = Color.Red
                            Me.DataGridView40.Item(12, e.RowIndex).Style.ForeColor = Color.Red
                            MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                            GoTo en
                        End Try

                        ' After a successful save, AcceptChanges marks every row Unchanged so that
                        ' a later Update does not send them again.
                        Me.Database1DataSet1._Стойка_ж_б.AcceptChanges()

                        Try

                            ' Column 0 is renumbered 1 to N in the current row order.
                            For j = 0 To Me.DataGridView4.RowCount - 1
                                Me.DataGridView4.Item(0, j).Value = CStr(j + 1)


                                ' Each row gets its tag back from the snapshot by matching its
                                ' column 1 value, with the look that belongs to that tag: "0" gets
                                ' Неравно and red, "1" gets равно and black, and "2" gets Плюс and
                                ' red. Only the first snapshot match is used.
                                For h = 0 To ab
                                    If Me.DataGridView4.Item(1, j).Value =
                                val0(h, 0) Then
                                        Me.DataGridView4.Item(14, j).Tag = val0(h, 1)

                                        If val0(h, 1) = "0" Then
                                            Me.DataGridView4.Item(14, j).Value = My.Resources.Неравно
                                            Me.DataGridView4.Item(14, j).ToolTipText = "Стойки НЕ соответствуют!!!"
                                            Me.DataGridView4.Item(2, j).Style.ForeColor = Color.Red
                                            Me.DataGridView4.Item(0, j).Style.ForeColor = Color.Red
                                            Me.DataGridView4.Item(12, j).Style.ForeColor = Color.Red
                                        End If

                                        If val0(h, 1) = "1" Then
                                            Me.DataGridView4.Item(14, j).Value = My.Resources.равно
                                            Me.DataGridView4.Item(14, j).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                            Me.DataGridView4.Item(2, j).Style.ForeColor = Color.Black
                                            Me.DataGridView4.Item(0, j).Style.ForeColor = Color.Black
                                            Me.DataGridView4.Item(12, j).Style.ForeColor = Color.Black
                                        End If

                                        If val0(h, 1) = "2" Then
                                            Me.DataGridView4.Item(14, j).ToolTipText = "Новая стойка!!!"
                                            Me.DataGridView4.Item(2, j).Style.ForeColor = Color.Red
                                            Me.DataGridView4.Item(0, j).Style.ForeColor = Color.Red
                                            Me.DataGridView4.Item(12, j).Style.ForeColor = Color.Red
                                            Me.DataGridView4.Item(14, j).Value = My.Resources.Плюс
                                        End If

                                        Exit For
                                    End If
                                Next

                            Next

                            ' Rows left without a tag, such as the row just added, whose column 1
                            ' value was not in the snapshot, get the matching state "1". An
                            ' exception during this repaint is swallowed, and the row stays saved.
                            For jj = 0 To Me.DataGridView4.RowCount - 1
                                If (Me.DataGridView4.Item(14, jj).Tag = "" Or
                                Me.DataGridView4.Item(14, jj).Tag = Nothing) Then

                                    Me.DataGridView4.Item(14, jj).Tag = "1"
                                    Me.DataGridView4.Item(14, jj).Value = My.Resources.равно
                                    Me.DataGridView4.Item(14, jj).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                    Me.DataGridView4.Item(2, jj).Style.ForeColor = Color.Black
                                    Me.DataGridView4.Item(0, jj).Style.ForeColor = Color.Black
                                    Me.DataGridView4.Item(12, jj).Style.ForeColor = Color.Black

                                End If
                            Next

                        Catch ex As Exception

                        End Try

                    End If

                    Try
                        ' rng.Next with equal bounds returns that bound, so the toast always gets
                        ' 2000 and a height of 100. A failure to show the toast is ignored.
                        Dim toast1 = New ToastForm(rng.Next(2000, 2000), "Стойка добавлена!!!")
                        toast1.Height = rng.Next(100, 100)
                        toast1.Show()
                    Catch ex As Exception

                    End Try

                End If
            End If

        Catch ex As Exception

        End Try
' en is reached on normal completion, after a refusal in the confirmation box and on the error
' paths. It restores the idle toolbar, even after comparison clicks where the toolbar was never
' changed.
en:
        Me.ToolStripTextBox1.Visible = False
        Me.ToolStripLabel1.Visible = True
        Me.ToolStripButton14.Visible = True
        Me.ToolStripSplitButton1.Visible = True
    End Sub

End Class
