' This form browses a cable-line catalogue held in the Каталог_для_КЛ table of
' Кабель_основная.Database1DataSet1, shows one position's details, deletes positions and builds
' pick-lists for editing details. A click in column 3 of DataGridView1 finds the catalogue row
' that matches on position and manufacturer. It fills DataGridView2 as a ten-row label/value sheet
' and DataGridView3 with paired values, and it stores INDPOS, INDTAB and IMAPOS, which
' DataGridView2_CellMouseDown reads later. The category value in row 4 of DataGridView2 decides
' which dimension labels and textboxes are visible. The filter combos and the search box all call
' FILTR. Every handler wraps its work in Try blocks, and most of their Catch blocks discard the
' exception silently.
Partial Public Class Кабель_каталог
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Column 3 opens the detail view and column 4 deletes the position. The two cases sit in
    ''' separate Try blocks, and an error in either one is swallowed by an empty Catch.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, _
                                               ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Try
            ' This collapses the list panel and shows both detail panels. DataGridView3 is emptied
            ' first, so if no catalogue row matches, it stays empty while DataGridView2 keeps its
            ' previous contents.
            If e.ColumnIndex = 3 Then
                SplitContainer2.Panel2Collapsed = False
                SplitContainer1.Panel2Collapsed = False
                SplitContainer1.Panel1Collapsed = True
                DataGridView3.RowCount = 0
                ' The scan compares grid column 0 with Item(1) and grid column 2 with Item(9).
                ' Exit For stops it at the first match, so with duplicate position/manufacturer
                ' pairs only the first is shown. "And" evaluates both comparisons.
                For I As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                    If (DataGridView1.Item(0, e.RowIndex).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(1)) And (DataGridView1.Item(2, e.RowIndex).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(9)) Then
                        ' INDPOS is the table row index that CellMouseDown uses for the row-0
                        ' menu, and INDTAB is the grid row. IMAPOS joins position and manufacturer
                        ' with a space, for example "A1" and "B" give "A1 B". A non-empty IMAPOS
                        ' enables the row-0 menu.
                        INDPOS = I
                        INDTAB = e.RowIndex
                        IMAPOS = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(1) + " " + Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(9)
                        ' The fixed row indexes 0 to 9 below matter. CellValueChanged watches row
                        ' 4, and CellMouseDown builds menus for rows 0, 2, 4, 5, 7 and 8.
                        DataGridView2.RowCount = 10
                        DataGridView2.Item(0, 0).Value = "Позиция"
                        DataGridView2.Item(1, 0).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(1)
                        DataGridView2.Item(0, 1).Value = "Наименование"
                        DataGridView2.Item(1, 1).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(2)
                        DataGridView2.Item(0, 2).Value = "Завод-изготовитель"
                        DataGridView2.Item(1, 2).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(9)
                        DataGridView2.Item(0, 3).Value = "Назначение"
                        DataGridView2.Item(1, 3).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(13)

                        DataGridView2.Item(0, 4).Value = "Категория"
                        ' Setting row 4 raises DataGridView2_CellValueChanged, which resets the
                        ' dimension boxes to "0". The blocks below run afterwards and overwrite
                        ' them from Item(7), so this order must stay.
                        DataGridView2.Item(1, 4).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(3)

                        ' "Плита" takes three dimensions stored in Item(7) as "^"-separated text.
                        ' For example, "100^50^20" fills 100, 50 and 20. Any other part count,
                        ' such as "100^50", shows "0" in all three.
                        If DataGridView2.Item(1, 4).Value = "Плита" Then
                            Label10.Visible = True
                            Label11.Visible = True
                            Label12.Visible = True
                            Label10.Text = "L1, мм"
                            Label11.Text = "L2, мм"
                            Label12.Text = "L3, мм"
                            TextBox3.Visible = True
                            TextBox4.Visible = True
                            TextBox5.Visible = True
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(7) <> "" Then

                                Dim Nomer As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(7).ToString.Split("^")
                                If Nomer.Length = 3 Then
                                    TextBox3.Text = Nomer(0)
                                    TextBox4.Text = Nomer(1)
                                    TextBox5.Text = Nomer(2)
                                Else
                                    TextBox3.Text = "0"
                                    TextBox4.Text = "0"
                                    TextBox5.Text = "0"
                                End If
                            Else
                                TextBox3.Text = "0"
                                TextBox4.Text = "0"
                                TextBox5.Text = "0"
                            End If
                        End If
                        ' "Труба" takes two values, D and S, so "57^3" gives 57 and 3. The third
                        ' label and textbox are hidden, but their texts are left unchanged.
                        If DataGridView2.Item(1, 4).Value = "Труба" Then
                            Label10.Visible = True
                            Label11.Visible = True
                            Label12.Visible = False
                            TextBox3.Visible = True
                            TextBox4.Visible = True
                            TextBox5.Visible = False
                            Label10.Text = "D, мм"
                            Label11.Text = "S, мм"
                            If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(7) <> "" Then
                                Dim Nomer As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(7).ToString.Split("^")
                                If Nomer.Length = 2 Then
                                    TextBox3.Text = Nomer(0)
                                    TextBox4.Text = Nomer(1)
                                Else
                                    TextBox3.Text = "0"
                                    TextBox4.Text = "0"
                                End If
                            Else
                                TextBox3.Text = "0"
                                TextBox4.Text = "0"
                            End If
                        End If

                        ' Any other category hides all dimension controls, but their text values
                        ' stay as they were.
                        If (DataGridView2.Item(1, 4).Value <> "Плита") And (DataGridView2.Item(1, 4).Value <> "Труба") Then
                            Label10.Visible = False
                            Label11.Visible = False
                            Label12.Visible = False
                            TextBox3.Visible = False
                            TextBox4.Visible = False
                            TextBox5.Visible = False
                        End If

                        DataGridView2.Item(0, 5).Value = "Тип/раздел"
                        DataGridView2.Item(1, 5).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(4)
                        DataGridView2.Item(0, 6).Value = "Масса, г"
                        DataGridView2.Item(1, 6).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(5)
                        DataGridView2.Item(0, 7).Value = "Единица измерения"
                        DataGridView2.Item(1, 7).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(8)
                        DataGridView2.Item(0, 8).Value = "ГОСТ"
                        DataGridView2.Item(1, 8).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(11)
                        DataGridView2.Item(0, 9).Value = "Напряжение, кВ"
                        DataGridView2.Item(1, 9).Value = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(17)
                        TextBox2.Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(6)

                        ' The list is cleared for every opened position. It is then refilled from
                        ' Item(12) split on "^", and the first entry is shown. An empty Item(12)
                        ' leaves the list empty.
                        ComboBox5.Items.Clear()
                        If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(12) <> "" Then
                            Dim NR As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(12).ToString.Split("^")
                            For kl As Integer = 0 To NR.Length - 1
                                ComboBox5.Items.Add(NR(kl))
                            Next
                            ComboBox5.Text = ComboBox5.Items(0)
                        End If

                        ' DataGridView3 pairs Item(14) and Item(15) by index. For example, "a^b"
                        ' with "1^2" gives rows (a,1) and (b,2). If the part counts differ, or
                        ' either field is empty, no rows are added.
                        If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(15) <> "" And Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(14) <> "" Then
                            Dim R1 As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(14).ToString.Split("^")
                            Dim R2 As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(15).ToString.Split("^")
                            If R1.Length = R2.Length Then
                                For K1 As Integer = 0 To R1.Length - 1
                                    DataGridView3.Rows.Add()
                                    DataGridView3.Item(0, DataGridView3.RowCount - 1).Value = R1(K1)
                                    DataGridView3.Item(1, DataGridView3.RowCount - 1).Value = R2(K1)
                                Next
                            End If
                        End If
                        Exit For
                    End If

                Next
                ' The current cell and selection are cleared after filling, so no cell starts out
                ' highlighted.
                DataGridView2.CurrentCell = Nothing
                DataGridView2.ClearSelection()

                DataGridView3.CurrentCell = Nothing
                DataGridView3.ClearSelection()
            End If
        Catch ex As Exception
        End Try
        Try
            ' Only a Yes answer proceeds, while No and Cancel leave everything untouched.
            ' TopMostMsg is added to the style flags of the question box.
            If e.ColumnIndex = 4 Then


                Dim x1 As String = "Вы уверены, что хотитете удалить " + DataGridView1.Item(0, e.RowIndex).Value + " из КАТАЛОГА???"
                Dim y1 As String = "Сообщение"

                Dim icons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                Dim ret As MsgBoxResult = MsgBox(x1, icons + vbQuestion + TopMostMsg, y1)


                If ret = MsgBoxResult.Yes Then

                    Try
                        ' Clicking ToolStripButton15 first returns the form to the list view,
                        ' through its Click handler.
                        ToolStripButton15.PerformClick()
                    Catch ex As Exception
                    End Try

                    ' delRow is declared outside the loop so that the Catch block can undo the
                    ' Deleted mark when the database update fails.
                    Dim delRow As System.Data.DataRow = Nothing
                    Try


                        ' Matching uses the same position/manufacturer rule as the detail view.
                        ' Delete marks the row, Update sends the deletion through the table
                        ' adapter, and AcceptChanges then drops the row from the table. Only the
                        ' first match is deleted.
                        For I As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                            If (Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(1) = DataGridView1.Item(0, e.RowIndex).Value) And (Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Item(9) = DataGridView1.Item(2, e.RowIndex).Value) Then
                                delRow = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I)
                                Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(I).Delete()
                                Кабель_основная.Каталог_для_КЛTableAdapter1.Update(Кабель_основная.Database1DataSet1.Каталог_для_КЛ)
                                Кабель_основная.Database1DataSet1.Каталог_для_КЛ.AcceptChanges()
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                        ' RejectChanges restores a row that is still marked Deleted, and the error
                        ' is then shown. Exit Sub skips the grid removal, so on this path the grid
                        ' and the table still agree.
                        If delRow IsNot Nothing AndAlso delRow.RowState = System.Data.DataRowState.Deleted Then delRow.RejectChanges()
                        MsgBox(ex.Message)
                        Exit Sub
                    End Try

                    ' This runs outside the inner Try, so the grid row is removed whether or not a
                    ' matching catalogue row was found.
                    DataGridView1.Rows.RemoveAt(e.RowIndex)
                    ' KOLICHESTVO runs only after the grid row is gone, and any error it raises is
                    ' ignored.
                    Try
                        KOLICHESTVO()
                    Catch ex As Exception
                    End Try
                    Try
                        ' Random.Next with equal bounds returns that bound, so the first argument
                        ' is always 2000 and the height below is always 100.
                        Dim t As New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!")
                        t.Height = rng.Next(100, 100)
                        t.Show()
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This switches back to the list by collapsing the detail panel of SplitContainer2 and
    ''' reopening panel 1 of SplitContainer1. SplitContainer1.Panel2Collapsed is left as it is.
    ''' </summary>
    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        Try
            SplitContainer2.Panel2Collapsed = True
            SplitContainer1.Panel1Collapsed = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only row 4 is checked, in either column, and the value is always read from column 1. Any
    ''' category change, including the one made programmatically when a position opens, resets the
    ''' visible boxes to "0". Label texts are not set here, so Label10 to Label12 keep their last
    ''' text.
    ''' </summary>
    Private Sub DataGridView2_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        Try


            If e.RowIndex = 4 Then
                If DataGridView2.Item(1, 4).Value = "Плита" Then
                    Label10.Visible = True
                    Label11.Visible = True
                    Label12.Visible = True
                    TextBox3.Visible = True
                    TextBox4.Visible = True
                    TextBox5.Visible = True
                    TextBox3.Text = "0"
                    TextBox4.Text = "0"
                    TextBox5.Text = "0"
                End If
                If DataGridView2.Item(1, 4).Value = "Труба" Then
                    Label10.Visible = True
                    Label11.Visible = True
                    Label12.Visible = False
                    TextBox3.Visible = True
                    TextBox4.Visible = True
                    TextBox5.Visible = False
                    TextBox3.Text = "0"
                    TextBox4.Text = "0"
                End If
                If (DataGridView2.Item(1, 4).Value <> "Плита") And (DataGridView2.Item(1, 4).Value <> "Труба") Then
                    Label10.Visible = False
                    Label11.Visible = False
                    Label12.Visible = False
                    TextBox3.Visible = False
                    TextBox4.Visible = False
                    TextBox5.Visible = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ComboBox1 to ComboBox4 and TextBox1 all call FILTR with no arguments, so any change to these
    ''' controls reruns filtering.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' FILTR runs first. Button1 is shown only while the search text is non-empty.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Try
            FILTR()
            If TextBox1.Text = "" Then
                Button1.Visible = False
            Else
                Button1.Visible = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing TextBox1 raises TextChanged, which refilters and hides Button1. The selection is
    ''' cleared afterwards.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            TextBox1.Text = ""
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The clicked cell is selected and its coordinates are stored in the shared fields stroka and
    ''' stolbec. A header click has RowIndex -1, so Item throws before they are assigned, and the
    ''' second Try then runs with the previous coordinates.
    ''' </summary>
    Private Sub DataGridView2_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseDown

        Try
            DataGridView2.ClearSelection()
            DataGridView2.Item(e.ColumnIndex, e.RowIndex).Selected = True
            stroka = e.RowIndex
            stolbec = e.ColumnIndex
        Catch ex As Exception
        End Try
        Try
            ' ind records whether a menu was built for the cell. If it is still 0 at the end, the
            ' menu is detached, so other cells show no context menu.
            Dim ind As Integer = 0
            ' For the manufacturer row, the menu copies ComboBox3's items but leaves out its two
            ' "!"-prefixed filter-only entries.
            If stolbec = 1 And stroka = 2 Then
                DataGridView2.ContextMenuStrip = ContextMenuStrip1
                ContextMenuStrip1.Items.Clear()
                For jjj As Integer = 0 To ComboBox3.Items.Count - 1
                    If ComboBox3.Items(jjj) <> "!Все" And ComboBox3.Items(jjj) <> "!Производитель отсутствует" Then
                        ContextMenuStrip1.Items.Add(ComboBox3.Items(jjj))
                    End If
                Next
                ind = 1
            End If

            ' The category row copies ComboBox1 without "!Все", and the next block does the same
            ' for the type row from ComboBox2.
            If stolbec = 1 And stroka = 4 Then
                DataGridView2.ContextMenuStrip = ContextMenuStrip1
                ContextMenuStrip1.Items.Clear()
                For jjj As Integer = 0 To ComboBox1.Items.Count - 1
                    If ComboBox1.Items(jjj) <> "!Все" Then
                        ContextMenuStrip1.Items.Add(ComboBox1.Items(jjj))
                    End If
                Next
                ind = 1
            End If

            If stolbec = 1 And stroka = 5 Then
                DataGridView2.ContextMenuStrip = ContextMenuStrip1
                ContextMenuStrip1.Items.Clear()
                For jjj As Integer = 0 To ComboBox2.Items.Count - 1
                    If ComboBox2.Items(jjj) <> "!Все" Then
                        ContextMenuStrip1.Items.Add(ComboBox2.Items(jjj))
                    End If
                Next
                ind = 1
            End If

            ' The unit row offers this fixed list of six units.
            If stolbec = 1 And stroka = 7 Then
                DataGridView2.ContextMenuStrip = ContextMenuStrip1
                ContextMenuStrip1.Items.Clear()
                ContextMenuStrip1.Items.Add("шт.")
                ContextMenuStrip1.Items.Add("м")
                ContextMenuStrip1.Items.Add("м²")
                ContextMenuStrip1.Items.Add("м³")
                ContextMenuStrip1.Items.Add("кг")
                ContextMenuStrip1.Items.Add("компл.")
                ind = 1
            End If

            ' The position row reads Item(16) of the table row at INDPOS, but only after a
            ' position has been opened and IMAPOS is set. If Item(16) is empty, ind stays 0 and
            ' the menu is detached.
            If stolbec = 1 And stroka = 0 Then
                DataGridView2.ContextMenuStrip = ContextMenuStrip1
                ContextMenuStrip1.Items.Clear()
                If IMAPOS <> "" Then
                    If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(INDPOS).Item(16) <> "" Then
                        Dim NR As String() = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(INDPOS).Item(16).ToString.Split("^")
                        For kl As Integer = 0 To NR.Length - 1
                            ContextMenuStrip1.Items.Add(NR(kl))
                        Next
                        ind = 1
                    End If
                End If
            End If


            ' This builds a first-seen-order list of the distinct non-empty Item(11) values across
            ' the whole table. For example, the values A, B, A produce A, B: the second A matches
            ' at index 0 and exits the loop.
            If stolbec = 1 And stroka = 8 Then
                DataGridView2.ContextMenuStrip = ContextMenuStrip1
                ContextMenuStrip1.Items.Clear()

                For jjj As Integer = 0 To Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                    If Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(jjj).Item(11) <> "" Then

                        ' The first value seeds the list so the inner loop has something to scan.
                        ' The loop adds a value only when it reaches the last index without
                        ' finding a match. Its upper bound is fixed when the loop starts, so an
                        ' addition does not extend the scan.
                        If ContextMenuStrip1.Items.Count = 0 Then ContextMenuStrip1.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(jjj).Item(11))

                        For ksg As Integer = 0 To ContextMenuStrip1.Items.Count - 1
                            If ContextMenuStrip1.Items(ksg).Text = Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(jjj).Item(11) Then Exit For
                            If ksg = ContextMenuStrip1.Items.Count - 1 Then
                                ContextMenuStrip1.Items.Add(Кабель_основная.Database1DataSet1.Каталог_для_КЛ.Rows(jjj).Item(11))
                            End If
                        Next
                    End If
                Next
                ind = 1
            End If

            If ind = 0 Then
                ContextMenuStrip1.Items.Clear()
                DataGridView2.ContextMenuStrip = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
