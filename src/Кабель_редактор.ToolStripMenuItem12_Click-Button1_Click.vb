' Handlers of the cable editor form that open auxiliary dialogs and a side panel, driven by the
' rows of DataGridView1. The menu handler reads the row indexed by the form member stroka, fills
' the dialog Кабель_редактор8 from that row's cells and tooltips, shows it at the cursor and
' disables this form. The caption of ToolStripButton19 acts as an open/closed flag. On open, it
' fills DataGridView3 from every checked, visible row whose column 6 is "Муфта", then locks
' DataGridView1 and GroupBox1. Pressing the same button again unlocks them and collapses the
' panel. Button1 only toggles Panel3.
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies data from row stroka into Кабель_редактор8 and opens it. The dialog opens only when
    ''' the inner block finishes without an exception.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click
        ' This outer Try silently swallows any failure in Show, in the positioning, or in
        ' disabling the form.
        Try
            ' Failures while filling the dialog are reported here, and the dialog is not
            ' opened. A null in cell 18 ends up here too.
            Try
                Кабель_редактор8.Label1.Text = "Расстояние от точки №" + DataGridView1.Rows(stroka).Cells(2).Value + DataGridView1.Rows(stroka).Cells(3).Value + ", м"
                ' The tooltip of cell 19 holds a whole sentence around the distance. Removing the
                ' known prefix and suffix leaves only the number, e.g. "Муфту соединительную
                ' ставим на расстоянии, м - 12,5 от начала участка!" becomes "12,5". The check for
                ' "транспозиции" picks which prefix to strip.
                If DataGridView1(19, stroka).ToolTipText.Contains("транспозиции") Then
                    Кабель_редактор8.TextBox1.Text = DataGridView1(19, stroka).ToolTipText.Replace("Муфту транспозиции ставим на расстоянии, м - ", "").Replace(" от начала участка!", "")
                Else
                    Кабель_редактор8.TextBox1.Text = DataGridView1(19, stroka).ToolTipText.Replace("Муфту соединительную ставим на расстоянии, м - ", "").Replace(" от начала участка!", "")
                End If

                ' A zero distance written as "0,0" is shortened to "0" before it is shown.
                If Кабель_редактор8.TextBox1.Text = "0,0" Then Кабель_редактор8.TextBox1.Text = "0"

                Dim naim As String = ""

                ' Cell 18 holds entries separated by "^". Only the part of each entry before its
                ' first "*" is used, and naim is rebuilt from those names in the same order.
                Dim mas() As String = DataGridView1.Rows(stroka).Cells(18).Value.ToString.Split("^")
                ' Errors while building naim are swallowed here, so naim keeps whatever entries
                ' were built before the failure.
                Try


                    ' When ComboBox2 has zero or one item, this block is skipped and naim stays
                    ' empty.
                    If ComboBox2.Items.Count > 1 Then
                        ' Index 0 or no selection (-1) marks every name with the same type. For
                        ' example, with cell 18 "A*x^B*y" and a transposition tooltip, naim
                        ' becomes "A**Тран.^B**Тран.".
                        If ComboBox2.SelectedIndex <= 0 Then
                            For i As Integer = 0 To mas.Length - 1

                                Dim mas2() As String = mas(i).Split("*")
                                If naim = "" Then
                                    If DataGridView1(19, stroka).ToolTipText.Contains("Муфту транспозиции") Then
                                        naim = mas2(0) + "**" + "Тран."
                                    Else
                                        naim = mas2(0) + "**" + "Соед."
                                    End If
                                Else
                                    If DataGridView1(19, stroka).ToolTipText.Contains("Муфту транспозиции") Then
                                        naim = naim + "^" + mas2(0) + "**" + "Тран."
                                    Else
                                        naim = naim + "^" + mas2(0) + "**" + "Соед."
                                    End If

                                End If
                            Next
                        Else
                            ' Otherwise only the entry equal to the selected item gets the type,
                            ' and the rest get "Нет". With "A*x^B*y", "B" selected and a coupling
                            ' tooltip, naim becomes "A**Нет^B**Соед.".
                            For i As Integer = 0 To mas.Length - 1

                                Dim mas2() As String = mas(i).Split("*")
                                If naim = "" Then
                                    If mas2(0) = ComboBox2.SelectedItem Then
                                        If DataGridView1(19, stroka).ToolTipText.Contains("Муфту транспозиции") Then
                                            naim = mas2(0) + "**" + "Тран."
                                        Else
                                            naim = mas2(0) + "**" + "Соед."
                                        End If
                                    Else
                                        naim = mas2(0) + "**" + "Нет"
                                    End If

                                Else
                                    If mas2(0) = ComboBox2.SelectedItem Then
                                        If DataGridView1(19, stroka).ToolTipText.Contains("Муфту транспозиции") Then
                                            naim = naim + "^" + mas2(0) + "**" + "Тран."
                                        Else
                                            naim = naim + "^" + mas2(0) + "**" + "Соед."
                                        End If
                                    Else
                                        naim = naim + "^" + mas2(0) + "**" + "Нет"
                                    End If

                                End If
                            Next
                        End If
                    End If
                Catch ex As Exception

                End Try


                Кабель_редактор8.naim = naim
                Кабель_редактор8.varia = DataGridView1.Rows(stroka).Cells(24).Value
                ' The same tooltip test sets the checkbox and the default label: "МТ-1" for
                ' transposition, "М-1" otherwise.
                If DataGridView1(19, stroka).ToolTipText.Contains("Муфту транспозиции") Then
                    Кабель_редактор8.CheckBox15.Checked = True
                    Кабель_редактор8.TextBox4.Text = "МТ-1"

                Else
                    Кабель_редактор8.CheckBox15.Checked = False
                    Кабель_редактор8.TextBox4.Text = "М-1"
                End If

                Try
                    ' The list is filled only while it is empty, so opening the dialog again does
                    ' not add duplicates. It takes column 1 of each Траншея row whose column 2 is
                    ' "Муфта". A failure here is swallowed and can leave the list partly filled.
                    If Кабель_редактор8.ComboBox1.Items.Count = 0 Then
                        For q = 0 To Кабель_основная.Database1DataSet1.Траншея.Rows.Count - 1
                            If Кабель_основная.Database1DataSet1.Траншея.Rows(q).Item(2) = "Муфта" Then
                                Кабель_редактор8.ComboBox1.Items.Add(Кабель_основная.Database1DataSet1.Траншея.Rows(q).Item(1))
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try
            Catch ex As Exception
                ' Exit Sub leaves the dialog unshown and this form still enabled.
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try

            Кабель_редактор8.Show(Me)
            Кабель_редактор8.Location = New Point(Cursor.Position.X, Cursor.Position.Y)


            ' Show(Me) returns at once, so disabling this form is what blocks input here while the
            ' dialog is up. The form stays disabled after this handler returns.
            Me.Enabled = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Columns 16 and 19 are made visible before Кабель_редактор9 is shown.
    ''' </summary>
    Private Sub ToolStripButton18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton18.Click
        Try
            DataGridView1.Columns(16).Visible = True
            DataGridView1.Columns(19).Visible = True
            Кабель_редактор9.Show(Me)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton19.Click
        ' The caption text decides the branch. It must match exactly the caption restored in both
        ' the catch and the closing branch, or the button would never take the opening path again.
        If ToolStripButton19.Text = "Редактор выноски МУФТЫ" Then

            Try
                ' An empty grid is reported as no file loaded, and the panel is not opened.
                If DataGridView1.Rows.Count = 0 Then
                    MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            ' With "!Все" chosen, the editor opens only if ComboBox1 holds exactly two items. In
            ' every other case a single line must be selected first.
            If ComboBox1.Text = "!Все" And ComboBox1.Items.Count <> 2 Then
                MsgBox("Выберите линию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If


            Dim Proverka2041() As String
            Dim Proverka1432() As String
            Dim KolonkaTransh() As String
            Dim KolonkaNaTransh() As String
            ' An exception anywhere in this block lands in the catch, which reports it,
            ' collapses the panel again and restores the button caption and image.
            Try

                ' The panel is opened and the caption switched first. The catch below reverts all
                ' three if the build fails.
                SplitContainer2.Panel2Collapsed = False
                ToolStripButton19.Text = "Закрыть редактор выноски МУФТЫ"
                ToolStripButton19.Image = My.Resources.delete.ToBitmap


                ' Setting ColumnCount back to 5 drops the columns added on an earlier opening.
                ' Setting RowCount to 0 and then 6 discards old cell values and tooltips.
                DataGridView3.ColumnCount = 5
                DataGridView3.RowCount = 0
                DataGridView3.RowCount = 6


                Try
                    DataGridView3(0, 0).Value = "Длина по плану, м"
                    DataGridView3(0, 1).Value = "Заказная длина, м"
                    DataGridView3(0, 2).Value = "Дополнительная длина, м"
                    DataGridView3(0, 3).Value = "Lплан №2, м"
                    DataGridView3(0, 4).Value = "Lзаказ №2, м"
                    DataGridView3(0, 5).Value = "Lдоп. №2, м"
                Catch ex As Exception

                End Try

                ' ee is 0 until the first matching row has filled the fixed columns 2 and 3. Every
                ' later row gets newly added columns instead.
                Dim ee As Integer = 0
                For i As Integer = 0 To DataGridView1.RowCount - 1
                    ' Only rows checked in column 1 and currently visible are taken.
                    If DataGridView1(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then


                        If DataGridView1(6, i).Value = "Муфта" Then
                            ' Cell 23's value and its tooltip (with the "На трассе: " prefix
                            ' removed) each supply twelve "^"-separated parts. Part k goes to row
                            ' k\2, in the left column for even k and the right column for odd k.
                            ' For example, part 7 lands in row 3, right column.
                            Proverka2041 = DataGridView1(23, i).Value.ToString.Split("^")
                            Proverka1432 = DataGridView1(23, i).ToolTipText.Replace("На трассе: ", "").Split("^")
                            ' Only the first ";"-separated element of columns 12 and 13 is
                            ' compared below.
                            KolonkaTransh = DataGridView1(12, i).Value.ToString.Split(";")
                            KolonkaNaTransh = DataGridView1(13, i).Value.ToString.Split(";")

                            If ee = 0 Then
                                DataGridView3.Columns(2).HeaderText = DataGridView1(14, i).Value

                                ' The arrow points right when column 13's first element is not
                                ' less than column 12's, e.g. "5" against "3" gives "(т. №X)-->".
                                ' CDbl parses with the current culture, and a non-numeric value
                                ' throws into the outer catch.
                                If CDbl(KolonkaNaTransh(0)) >= CDbl(KolonkaTransh(0)) Then
                                    DataGridView3.Columns(3).HeaderText = "(т. №" + DataGridView1(3, i).Value + ")-->"
                                Else
                                    DataGridView3.Columns(3).HeaderText = "<--(т. №" + DataGridView1(3, i).Value + ")"
                                End If


                                ' No inner Try guards these lines. If the first matching row has
                                ' fewer than twelve parts, the whole editor aborts through the
                                ' outer catch.
                                DataGridView3(2, 0).ToolTipText = "На трассе: " + Proverka1432(0)
                                DataGridView3(2, 0).Value = Proverka2041(0)

                                DataGridView3(3, 0).ToolTipText = "На трассе: " + Proverka1432(1)
                                DataGridView3(3, 0).Value = Proverka2041(1)

                                DataGridView3(2, 1).ToolTipText = "На трассе: " + Proverka1432(2)
                                DataGridView3(2, 1).Value = Proverka2041(2)

                                DataGridView3(3, 1).ToolTipText = "На трассе: " + Proverka1432(3)
                                DataGridView3(3, 1).Value = Proverka2041(3)

                                DataGridView3(2, 2).ToolTipText = "На трассе: " + Proverka1432(4)
                                DataGridView3(2, 2).Value = Proverka2041(4)

                                DataGridView3(3, 2).ToolTipText = "На трассе: " + Proverka1432(5)
                                DataGridView3(3, 2).Value = Proverka2041(5)

                                DataGridView3(2, 3).ToolTipText = "На трассе: " + Proverka1432(6)
                                DataGridView3(2, 3).Value = Proverka2041(6)

                                DataGridView3(3, 3).ToolTipText = "На трассе: " + Proverka1432(7)
                                DataGridView3(3, 3).Value = Proverka2041(7)

                                DataGridView3(2, 4).ToolTipText = "На трассе: " + Proverka1432(8)
                                DataGridView3(2, 4).Value = Proverka2041(8)

                                DataGridView3(3, 4).ToolTipText = "На трассе: " + Proverka1432(9)
                                DataGridView3(3, 4).Value = Proverka2041(9)

                                DataGridView3(2, 5).ToolTipText = "На трассе: " + Proverka1432(10)
                                DataGridView3(2, 5).Value = Proverka2041(10)

                                DataGridView3(3, 5).ToolTipText = "На трассе: " + Proverka1432(11)
                                DataGridView3(3, 5).Value = Proverka2041(11)

                                ee = 1
                            Else


                                ' Each further matching row adds a group of three columns: one
                                ' titled from column 14, one with the direction arrow, and a
                                ' hidden "ПЛАН" column. The 5-pixel divider on the first column of
                                ' the group sets it apart visually.
                                Dim ColumnName As New DataGridViewTextBoxColumn()
                                With ColumnName
                                    .HeaderText = DataGridView1(14, i).Value
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .Resizable = DataGridViewTriState.False
                                    .Width = 150
                                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                    .DividerWidth = 5
                                    .DefaultCellStyle.BackColor = Color.FromArgb(255, 192, 192)
                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End With

                                DataGridView3.Columns.Add(ColumnName)

                                Dim ColumnName1 As New DataGridViewTextBoxColumn()
                                With ColumnName1
                                    If CDbl(KolonkaNaTransh(0)) >= CDbl(KolonkaTransh(0)) Then
                                        .HeaderText = "(т. №" + DataGridView1(3, i).Value + ")-->"
                                    Else
                                        .HeaderText = "<--(т. №" + DataGridView1(3, i).Value + ")"
                                    End If
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .Resizable = DataGridViewTriState.False
                                    .Width = 150
                                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                    .DividerWidth = 0
                                    .DefaultCellStyle.BackColor = Color.FromArgb(255, 192, 192)
                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End With
                                DataGridView3.Columns.Add(ColumnName1)

                                ' Here a short array is swallowed. The group's columns stay added,
                                ' and the cells past the last available part stay empty.
                                Try

                                    ' ColumnCount - 2 and ColumnCount - 1 point at the two columns
                                    ' just added. This works only because the "ПЛАН" column is
                                    ' added after these writes.
                                    DataGridView3(DataGridView3.ColumnCount - 2, 0).ToolTipText = "На трассе: " + Proverka1432(0)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 0).Value = Proverka2041(0)

                                    DataGridView3(DataGridView3.ColumnCount - 1, 0).ToolTipText = "На трассе: " + Proverka1432(1)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 0).Value = Proverka2041(1)

                                    DataGridView3(DataGridView3.ColumnCount - 2, 1).ToolTipText = "На трассе: " + Proverka1432(2)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 1).Value = Proverka2041(2)

                                    DataGridView3(DataGridView3.ColumnCount - 1, 1).ToolTipText = "На трассе: " + Proverka1432(3)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 1).Value = Proverka2041(3)

                                    DataGridView3(DataGridView3.ColumnCount - 2, 2).ToolTipText = "На трассе: " + Proverka1432(4)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 2).Value = Proverka2041(4)

                                    DataGridView3(DataGridView3.ColumnCount - 1, 2).ToolTipText = "На трассе: " + Proverka1432(5)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 2).Value = Proverka2041(5)

                                    DataGridView3(DataGridView3.ColumnCount - 2, 3).ToolTipText = "На трассе: " + Proverka1432(6)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 3).Value = Proverka2041(6)

                                    DataGridView3(DataGridView3.ColumnCount - 1, 3).ToolTipText = "На трассе: " + Proverka1432(7)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 3).Value = Proverka2041(7)

                                    DataGridView3(DataGridView3.ColumnCount - 2, 4).ToolTipText = "На трассе: " + Proverka1432(8)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 4).Value = Proverka2041(8)

                                    DataGridView3(DataGridView3.ColumnCount - 1, 4).ToolTipText = "На трассе: " + Proverka1432(9)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 4).Value = Proverka2041(9)

                                    DataGridView3(DataGridView3.ColumnCount - 2, 5).ToolTipText = "На трассе: " + Proverka1432(10)
                                    DataGridView3(DataGridView3.ColumnCount - 2, 5).Value = Proverka2041(10)

                                    DataGridView3(DataGridView3.ColumnCount - 1, 5).ToolTipText = "На трассе: " + Proverka1432(11)
                                    DataGridView3(DataGridView3.ColumnCount - 1, 5).Value = Proverka2041(11)

                                Catch ex As Exception

                                End Try

                                ' The "ПЛАН" column is added after the values are written, so it
                                ' is last in each group. It is hidden by the loop below.
                                Dim ColumnName2 As New DataGridViewTextBoxColumn()
                                With ColumnName2
                                    .HeaderText = "ПЛАН"
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                    .Resizable = DataGridViewTriState.False
                                    .Width = 150
                                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                    .DividerWidth = 0
                                    .DefaultCellStyle.BackColor = Color.FromArgb(192, 255, 192)
                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End With
                                DataGridView3.Columns.Add(ColumnName2)

                            End If


                        End If
                    End If
                Next

                ' Every column titled "ПЛАН" is hidden, including any that is among the first
                ' five.
                For i As Integer = 0 To DataGridView3.Columns.Count - 1
                    If DataGridView3.Columns(i).HeaderText = "ПЛАН" Then DataGridView3.Columns(i).Visible = False
                Next


                ' Clearing CurrentCell leaves no cell highlighted when the panel appears.
                DataGridView3.CurrentCell = Nothing


                DataGridView3.Visible = True


                ' Locking comes last, so an exception earlier never leaves these controls
                ' disabled, and the catch has nothing to unlock.
                DataGridView1.Enabled = False
                GroupBox1.Enabled = False


            Catch ex As Exception
                ' Reverts the panel, caption and image, so the next press takes the opening branch
                ' again.
                SplitContainer2.Panel2Collapsed = True
                ToolStripButton19.Text = "Редактор выноски МУФТЫ"
                ToolStripButton19.Image = My.Resources.Редактировать.ToBitmap
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try

        Else

            ' The closing branch unlocks the grid and the group box that the opening branch
            ' disabled.
            DataGridView1.Enabled = True
            GroupBox1.Enabled = True


            SplitContainer2.Panel2Collapsed = True
            ToolStripButton19.Text = "Редактор выноски МУФТЫ"
            ToolStripButton19.Image = My.Resources.Редактировать.ToBitmap
        End If
    End Sub

    ''' <summary>
    ''' Toggles Panel3. The button shows the Back image while the panel is visible and the Forward
    ''' image while it is hidden.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try

            If Panel3.Visible Then
                Panel3.Visible = False
                Button1.BackgroundImage = My.Resources.Forward.ToBitmap
            Else
                Panel3.Visible = True
                Button1.BackgroundImage = My.Resources.Back.ToBitmap
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
