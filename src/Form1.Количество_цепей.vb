' Menu handlers on Form1 that add and remove circuits and extra lines for the support being
' edited, keeping the wire grids, the support lists and the shared MassivOpor array in step. For a
' single support (TabControl1 page 0), they work on DataGridView2 and ComboBox1 and pass a
' ";"-joined list of wire names to OSNOPORI. For several supports (page 1), they work on
' DataGridView1 and ComboBox3, refill ComboBox4 and Label6 from Первоначальная_База.DataGridView3,
' and update the circuit-number lists in DataGridView5. In that reference grid, column 3 holds a
' circuit count, either plain or "N+M", and column 11 is the key compared with the combo box text.
' Removal uses row indexes kept in the fields rr, stroka2 and stroka22; the DataGridView22 mouse
' handler must set stroka22 before the line-removal item is used. Every handler swallows
' exceptions, so a failing step silently leaves the remaining work undone.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Количество цепей"

    ''' <summary>
    ''' Adds one circuit, which is one wire-grid row, but only while column 1 of that grid is
    ''' hidden; otherwise it only shows a message. The reference grid is checked first to see
    ''' whether the new count is allowed.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Try
            If TabControl1.SelectedIndex = 0 Then 'меняем кол-во цепей только для одной опоры
                If DataGridView2.Columns(1).Visible = False Then
                    'добавляем в таблицу проводов строку
                    If ComboBox1.Text <> "" Then
                        ' vylno records whether the largest count found came from an "N+M" entry
                        ' (1) or from a plain number (0).
                        Dim vylno As Integer = 0
                        Try
                            Dim kolc As Integer = 0
                            For jj As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(11, jj).Value = ComboBox1.Text Then
                                    If Первоначальная_База.DataGridView3.Item(3, jj).Value.ToString.Contains("+") = False Then
                                        ' A plain count takes over only when it is strictly
                                        ' larger, and this resets vylno to 0.
                                        If CInt(Первоначальная_База.DataGridView3.Item(3, jj).Value) > kolc Then
                                            kolc = CInt(Первоначальная_База.DataGridView3.Item(3, jj).Value)
                                            vylno = 0
                                        End If
                                    Else
                                        Dim sss() As String = Первоначальная_База.DataGridView3.Item(3, jj).Value.ToString.Split("+")
                                        ' The >= lets a plus form equal to the current maximum
                                        ' take over. For example, "2", "2+1", "3" gives kolc 2
                                        ' with vylno 0, then 2 with vylno 1, then 3 with vylno 0.
                                        If CInt(sss(0)) >= kolc Then
                                            kolc = CInt(sss(0))
                                            vylno = 1
                                        End If
                                    End If
                                End If
                            Next
                            ' The new count would be Rows.Count + 1, so with kolc 3 and three rows
                            ' the test is 4 > 3 and the add is refused. If the scan throws, the
                            ' Catch skips this test and the row is still added.
                            If DataGridView2.Rows.Count + 1 > kolc Then
                                MsgBox("В данном типовом проекте нет опор с таким количеством цепей!!!", vbInformation + vbSystemModal, "Сообщение")
                                Exit Sub
                            Else
                                ' TabShow is called with True, and again with False when vylno is
                                ' 0, so its final call depends on the kind of the largest entry.
                                TabShow(TabControl3, TabPage14, True, 2)
                                If vylno = 0 Then TabShow(TabControl3, TabPage14, False, 0)
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    If ComboBox1.Text <> "" Then
                        ' The new row is a copy of row 0, and the tab caption then shows the new
                        ' row count.
                        DataGridView2.Rows.AddCopy(0)
                        TabControl3.TabPages(0).Text = "Провод/Кабель (" & DataGridView2.Rows.Count & " шт.)"
                    End If

                    Dim mass_str As String = ""
                    Dim mass_str2 As String = ""
                    ' Joins column 0 of every wire row with ";" and then drops the trailing
                    ' separator, so "A" and "B" give "A;B". mass_str2 is passed to OSNOPORI still
                    ' empty.
                    For i As Integer = 0 To DataGridView2.RowCount - 1
                        mass_str = mass_str + DataGridView2.Item(0, i).Value + ";"
                    Next
                    If mass_str.EndsWith(";") Then mass_str = mass_str.Remove(mass_str.Length - 1, 1)
                    Try
                        OSNOPORI(mass_str, mass_str2)
                    Catch ex As Exception
                    End Try

                    Try
                        ' Looks at row 0 of MassivOpor. It warns when column 0 is empty, when
                        ' columns 1 and 2 are both empty, or when column 3 is empty. The row just
                        ' added stays in the grid either way.
                        If MassivOpor(0, 0) = "" Or (MassivOpor(1, 0) = "" And MassivOpor(2, 0) = "") Or MassivOpor(3, 0) = "" Then
                            MsgBox("В типовом проекте для данного количества цепей отсутствуют основные опоры!" & vbCr & "Построение НЕВОЗМОЖНО!!!", vbInformation + vbSystemModal, "Сообщение")
                        End If
                    Catch ex As Exception
                    End Try
                Else
                    MsgBox("Для ВЛН меняем количество проводов!!!", vbInformation + vbSystemModal, "Сообщение")
                End If
            End If

            If TabControl1.SelectedIndex = 1 Then 'меняем кол-во цепей для многих опор
                ' When kolBLOK is 2, changing the circuit count for several supports is refused
                ' before anything else happens.
                If kolBLOK = 2 Then
                    MsgBox("Для нескольких опор менять количество цепей запрещено!!!", vbInformation + vbSystemModal, "Сообщение")
                    Exit Sub
                End If
                'проверяем, чтобы не поменять кол-во проводов в ВЛН (нам нужно поменять кол-во только на ВЛИ!!!)
                If DataGridView1.Columns(1).Visible = False Then
                    If ComboBox3.Text <> "" Then
                        'ищем в типовом наибольшее кол-во цепей, больше которого выбрать ПО воткну НЕ дадим!!!
                        Try
                            Dim kolc As Integer = 0
                            For jj As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(11, jj).Value = ComboBox3.Text Then
                                    ' Here only the leading count of column 3 is taken, so "3+1"
                                    ' counts as 3.
                                    If CInt(Первоначальная_База.DataGridView3.Item(3, jj).Value.ToString.Split("+")(0)) > kolc Then kolc = CInt(Первоначальная_База.DataGridView3.Item(3, jj).Value.ToString.Split("+")(0))
                                End If
                            Next
                            ' This is the same limit test as for a single support, and a scan that
                            ' throws again lets the add go ahead.
                            If DataGridView1.Rows.Count + 1 > kolc Then
                                MsgBox("В данном типовом проекте нет опор с таким количеством цепей!!!", vbInformation + vbSystemModal, "Сообщение")
                                Exit Sub
                            End If
                        Catch ex As Exception
                        End Try

                        DataGridView1.Rows.AddCopy(0)
                        DataGridView1.Columns(0).HeaderText = "Провод/Кабель (" & DataGridView1.Rows.Count & " шт.)"

                        Try 'Заполняем ComboBox4 согласно количеству цепей
                            ' ComboBox4 is refilled with column 1 of reference rows whose key
                            ' matches ComboBox3 and whose leading count equals the new row count.
                            ' Label6 gets column 2 of the row whose column 1 equals the current
                            ' ComboBox4 text, shown in black, or otherwise a red notice.
                            Dim ptt As Integer = 0
                            Dim pttnew As Integer = DataGridView1.Rows.Count
                            ComboBox4.Items.Clear()
                            If Label5.Text = "НЕТ такого типового в БД!!!" Then
                                Label6.Text = "Такой опоры НЕТ в проекте!!!"
                                Label6.ForeColor = Color.Red
                            Else
                                If Первоначальная_База.DataGridView3.Rows.Count = 0 Then
                                    Label6.Text = "НЕТ такой опоры в типовом!!!"
                                    Label6.ForeColor = Color.Red
                                End If
                                For jj As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                    Dim pttstolb As Integer = 0
                                    ' Column 3 is converted for every reference row, not only the
                                    ' matching ones. A non-numeric value ends the loop through the
                                    ' empty Catch, and ComboBox4 keeps only the items added so
                                    ' far.
                                    If Первоначальная_База.DataGridView3.Item(3, jj).Value.ToString.Contains("+") Then
                                        Dim sss() As String = Первоначальная_База.DataGridView3.Item(3, jj).Value.ToString.Split("+")
                                        pttstolb = CInt(sss(0))
                                    Else
                                        pttstolb = CInt(Первоначальная_База.DataGridView3.Item(3, jj).Value.ToString)
                                    End If
                                    If Первоначальная_База.DataGridView3.Item(11, jj).Value = ComboBox3.Text And pttstolb = pttnew Then
                                        ComboBox4.Items.Add(Первоначальная_База.DataGridView3.Item(1, jj).Value)
                                        If Первоначальная_База.DataGridView3.Item(1, jj).Value = ComboBox4.Text Then
                                            Label6.Text = Первоначальная_База.DataGridView3.Item(2, jj).Value
                                            Label6.ForeColor = Color.Black
                                            ptt = 1
                                        Else
                                            ' On the last reference row, the red notice is set
                                            ' only if no earlier row matched the current text (ptt
                                            ' still 0).
                                            If jj = Первоначальная_База.DataGridView3.Rows.Count - 1 And ptt = 0 Then
                                                Label6.Text = "НЕТ такой опоры в типовом!!!"
                                                Label6.ForeColor = Color.Red
                                            End If
                                        End If
                                    Else
                                        If jj = Первоначальная_База.DataGridView3.Rows.Count - 1 And ptt = 0 Then
                                            Label6.Text = "НЕТ такой опоры в типовом!!!"
                                            Label6.ForeColor = Color.Red
                                        End If
                                    End If
                                Next
                                ' This final test covers any path that left the current ComboBox4
                                ' text outside the refilled list.
                                If ComboBox4.Items.Contains(ComboBox4.Text) = False Then
                                    Label6.Text = "НЕТ такой опоры в типовом!!!"
                                    Label6.ForeColor = Color.Red
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        Try
                            ' Appends the new count to the item list of each circuit-number combo
                            ' cell in DataGridView5.
                            If DataGridView5.RowCount <> 0 Then
                                For i As Integer = 0 To DataGridView5.RowCount - 1
                                    Dim Combobox_5 As DataGridViewComboBoxCell = CType(DataGridView5.Item(0, i), DataGridViewComboBoxCell)
                                    Combobox_5.Items.Add(CStr(DataGridView1.RowCount))
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Else
                    MsgBox("Для ВЛН меняем количество проводов!!!", vbInformation + vbSystemModal, "Сообщение")
                End If
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes a circuit. When one row is left, its wire cell is cleared instead, so the grid never
    ''' becomes empty. Otherwise the row at rr (page 0) or at stroka2 (page 1) is removed.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Try
            If TabControl1.SelectedIndex = 0 Then 'меняем кол-во цепей только для одной опоры
                If DataGridView2.Columns(1).Visible = False Then
                    If DataGridView2.Rows.Count = 1 Then
                        DataGridView2.Rows(0).Cells(0).Value = ""
                        TabControl3.TabPages(0).Text = "Провод/Кабель (" & DataGridView2.Rows.Count & " шт.)"
                        DataGridView2.CurrentCell = Nothing
                    End If
                    ' The single-row branch above leaves the count at 1, so only one of the two
                    ' branches runs.
                    If DataGridView2.Rows.Count > 1 Then
                        DataGridView2.Rows.RemoveAt(rr)
                        TabControl3.TabPages(0).Text = "Провод/Кабель (" & DataGridView2.Rows.Count & " шт.)"
                    End If

                    If ComboBox1.Text <> "" Then
                        Dim vylno As Integer = 0
                        Try
                            ' vylno becomes 1 when any matching "N+M" entry has N equal to the
                            ' remaining row count. Unlike in the add handler, plain entries are
                            ' not compared.
                            For jj As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                If Первоначальная_База.DataGridView3.Item(11, jj).Value = ComboBox1.Text Then
                                    If Первоначальная_База.DataGridView3.Item(3, jj).Value.ToString.Contains("+") Then
                                        Dim sss() As String = Первоначальная_База.DataGridView3.Item(3, jj).Value.ToString.Split("+")
                                        If CInt(sss(0)) = DataGridView2.RowCount Then vylno = 1
                                    End If
                                End If
                            Next
                            TabShow(TabControl3, TabPage14, True, 2)
                            If vylno = 0 Then TabShow(TabControl3, TabPage14, False, 0)
                        Catch ex As Exception
                        End Try
                    End If
                    Dim mass_str As String = ""
                    Dim mass_str2 As String = ""
                    For i As Integer = 0 To DataGridView2.RowCount - 1
                        mass_str = mass_str + DataGridView2.Item(0, i).Value + ";"
                    Next
                    ' After the last row is cleared its value is "", which builds ";" and trims to
                    ' "", so OSNOPORIProvod is skipped while OSNOPORI still runs.
                    If mass_str.EndsWith(";") Then mass_str = mass_str.Remove(mass_str.Length - 1, 1)
                    Try
                        OSNOPORI(mass_str, mass_str2)
                        If mass_str <> "" Then OSNOPORIProvod(mass_str, mass_str2)
                    Catch ex As Exception
                    End Try

                    Try
                        ' tta goes to VINOSKA100 as 1 only if column 1 is visible at this point,
                        ' although the branch was entered with that column hidden.
                        Dim tta As Integer = 0
                        If DataGridView2.Columns(1).Visible = True Then tta = 1
                        VINOSKA100(DataGridView2, ComboBox1.Text, tta)
                    Catch ex As Exception
                    End Try
                    Try
                        If MassivOpor(0, 0) = "" Or (MassivOpor(1, 0) = "" And MassivOpor(2, 0) = "") Or MassivOpor(3, 0) = "" Then
                            MsgBox("В типовом проекте для данного количества цепей отсутствуют основные опоры!" & vbCr & "Построение НЕВОЗМОЖНО!!!", vbInformation + vbSystemModal, "Сообщение")
                        End If
                    Catch ex As Exception
                    End Try
                Else
                    MsgBox("Для ВЛН меняем количество проводов!!!", vbInformation + vbSystemModal, "Сообщение")
                End If
            End If


            If TabControl1.SelectedIndex = 1 Then
                If kolBLOK = 2 Then
                    MsgBox("Для нескольких опор менять количество цепей запрещено!!!", vbInformation + vbSystemModal, "Сообщение")
                    Exit Sub
                End If
                If DataGridView1.Columns(1).Visible = False Then
                    If DataGridView1.Rows.Count = 1 Then
                        DataGridView1.Rows(0).Cells(0).Value = ""
                        DataGridView1.Columns(0).HeaderText = "Провод/Кабель (" & DataGridView1.Rows.Count & " шт.)"
                        DataGridView1.CurrentCell = Nothing
                    End If
                    If DataGridView1.Rows.Count > 1 Then
                        ' stroka2 must hold a valid row index; if it does not, RemoveAt throws and
                        ' the outer Catch ends the handler.
                        DataGridView1.Rows.RemoveAt(stroka2)
                        DataGridView1.Columns(0).HeaderText = "Провод/Кабель (" & DataGridView1.Rows.Count & " шт.)"
                    End If

                    Try 'Заполняем ComboBox4 согласно количеству цепей
                        Dim ptt As Integer = 0
                        ' This refill is the same as in the add handler, but it is driven by the
                        ' count left after the removal.
                        Dim pttnew As Integer = DataGridView1.Rows.Count
                        ComboBox4.Items.Clear()
                        If Label5.Text = "НЕТ такого типового в БД!!!" Then
                            Label6.Text = "Такой опоры НЕТ в проекте!!!"
                            Label6.ForeColor = Color.Red
                        Else
                            If Первоначальная_База.DataGridView3.Rows.Count = 0 Then
                                Label6.Text = "НЕТ такой опоры в типовом!!!"
                                Label6.ForeColor = Color.Red
                            End If
                            For jj As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                Dim pttstolb As Integer = 0
                                If Первоначальная_База.DataGridView3.Item(3, jj).Value.ToString.Contains("+") Then
                                    Dim sss() As String = Первоначальная_База.DataGridView3.Item(3, jj).Value.ToString.Split("+")
                                    pttstolb = CInt(sss(0))
                                Else
                                    pttstolb = CInt(Первоначальная_База.DataGridView3.Item(3, jj).Value.ToString)
                                End If
                                If Первоначальная_База.DataGridView3.Item(11, jj).Value = ComboBox3.Text And pttstolb = pttnew Then
                                    ComboBox4.Items.Add(Первоначальная_База.DataGridView3.Item(1, jj).Value)
                                    If Первоначальная_База.DataGridView3.Item(1, jj).Value = ComboBox4.Text Then
                                        Label6.Text = Первоначальная_База.DataGridView3.Item(2, jj).Value
                                        Label6.ForeColor = Color.Black
                                        ptt = 1
                                    Else
                                        If jj = Первоначальная_База.DataGridView3.Rows.Count - 1 And ptt = 0 Then
                                            Label6.Text = "НЕТ такой опоры в типовом!!!"
                                            Label6.ForeColor = Color.Red
                                        End If
                                    End If
                                Else
                                    If jj = Первоначальная_База.DataGridView3.Rows.Count - 1 And ptt = 0 Then
                                        Label6.Text = "НЕТ такой опоры в типовом!!!"
                                        Label6.ForeColor = Color.Red
                                    End If
                                End If
                            Next
                            If ComboBox4.Items.Contains(ComboBox4.Text) = False Then
                                Label6.Text = "НЕТ такой опоры в типовом!!!"
                                Label6.ForeColor = Color.Red
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        If DataGridView5.RowCount <> 0 Then
                            For i As Integer = 0 To DataGridView5.RowCount - 1
                                ' The count appended to each cell's list is removed again at the
                                ' end of the same pass, together with the number of the removed
                                ' circuit. A row whose selected circuit number is
                                ' above the remaining count is reset to "1". For example, going
                                ' from 3 circuits to 2 resets a row set to "3".
                                Dim resproverka As String = DataGridView5.Item(0, i).Value
                                Dim Combobox_5 As DataGridViewComboBoxCell = CType(DataGridView5.Item(0, i), DataGridViewComboBoxCell)
                                Combobox_5.Items.Add(CStr(DataGridView1.RowCount))
                                'при добавлении цепи при существующих деревьях нужно увеличить кол-во линий и у всех деревьев в строке пункте 2 выбрать (но не для новой ЗАТЕРТОЙ цепи, а ранее имеющихся)
                                If DataGridView1.RowCount < CInt(resproverka) Then DataGridView5.Item(0, i).Value = "1"
                                Combobox_5.Items.RemoveAt(Combobox_5.Items.Count - 1)
                                Combobox_5.Items.Remove(CStr(DataGridView1.RowCount + 1))
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                Else
                    MsgBox("Для ВЛН меняем количество проводов!!!", vbInformation + vbSystemModal, "Сообщение")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds an extra line to DataGridView22. A project must first be chosen in ComboBox1, and
    ''' column 1 of the grid is made visible.
    ''' </summary>
    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click
        Try
            If ComboBox1.Text = "" Then
                MsgBox("Выберите типовой проект!!!", vbInformation + vbSystemModal, "Сообщение")
                Exit Sub
            End If
            DataGridView22.Columns(1).Visible = True
            If DataGridView22.RowCount = 0 Then
                ' For an empty grid, one row is created and its column 0 cell list gets "column1
                ' column2" from each row of Первоначальная_База.DataGridView5. Setting RowCount to
                ' 1 on every pass keeps it at a single row. If that source grid has no rows,
                ' DataGridView22 stays empty.
                For i As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                    DataGridView22.RowCount = 1
                    Try
                        Dim Combobox_25 As DataGridViewComboBoxCell = CType(DataGridView22.Item(0, 0), DataGridViewComboBoxCell)
                        Combobox_25.Items.Add(Первоначальная_База.DataGridView5.Item(1, i).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i).Value.ToString)
                    Catch ex As Exception
                    End Try
                Next
            Else
                ' Otherwise row 0 is copied, and the new row takes the column 0 value of the
                ' previous last row.
                DataGridView22.Rows.AddCopy(0)
                DataGridView22.Item(0, DataGridView22.RowCount - 1).Value = DataGridView22.Item(0, DataGridView22.RowCount - 2).Value
            End If
            ' The caption uses Russian plural forms by row count: 1 gives "линия", 2 to 4 give
            ' "линии", and 5 or more give "линий", so 21 also gives "линий".
            If DataGridView22.Rows.Count = 0 Then TabControl3.TabPages(1).Text = "Добавить"
            If DataGridView22.Rows.Count = 1 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линия"
            If DataGridView22.Rows.Count > 1 And DataGridView22.Rows.Count < 5 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линии"
            If DataGridView22.Rows.Count > 4 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линий"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores the row and column of a column-0 click in stroka22 and stolbec22 for the removal
    ''' handler. Only that cell is selected, and CurrentCell is cleared. A header click (RowIndex
    ''' -1) throws in Item, and the Catch leaves both fields unchanged.
    ''' </summary>
    Private Sub DataGridView22_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView22.CellMouseDown
        Try
            If (e.ColumnIndex = 0) Then
                DataGridView22.ClearSelection()
                DataGridView22.Item(e.ColumnIndex, e.RowIndex).Selected = True
                DataGridView22.CurrentCell = Nothing
                stroka22 = e.RowIndex
                stolbec22 = e.ColumnIndex
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes the DataGridView22 row at stroka22, or row 0 when only one row exists, together with
    ''' the matching entry in column 13 of MassivOpor.
    ''' </summary>
    Private Sub ToolStripMenuItem21_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem21.Click
        Try
            If DataGridView22.RowCount <> 0 Then
                If DataGridView22.RowCount = 1 Then
                    DataGridView22.Rows.RemoveAt(0)
                Else
                    DataGridView22.Rows.RemoveAt(stroka22)
                End If
            End If
            ' Column 1 is hidden again once no lines remain, reversing the add handler, which
            ' shows it.
            If DataGridView22.RowCount = 0 Then DataGridView22.Columns(1).Visible = False
            'удаляем провод из всех строк таблицы опор
            Try
                ' Rows 0 to 200 of MassivOpor column 13 hold "^"-separated lists indexed like the
                ' grid rows. The entry at index stroka22 is dropped, so "a^b^c" with stroka22 = 1
                ' becomes "a^c". When the grid is now empty, each non-empty list becomes "". An
                ' array with fewer rows throws, and the Catch stops the loop there.
                For i As Integer = 0 To 200
                    If MassivOpor(i, 13) <> "" Then
                        Dim mass_str() As String = MassivOpor(i, 13).Split("^")
                        Dim mass_str_new As String = ""
                        If DataGridView22.RowCount <> 0 Then
                            For ii As Integer = 0 To mass_str.Length - 1
                                Dim kontrolstroka As Integer = 0
                                If stroka22 = ii Then kontrolstroka = 1
                                If kontrolstroka = 0 Then
                                    If mass_str_new = "" Then mass_str_new = mass_str(ii) Else mass_str_new = mass_str_new + "^" + mass_str(ii)
                                End If
                            Next
                        End If
                        MassivOpor(i, 13) = mass_str_new
                    End If
                Next
            Catch ex As Exception
            End Try

            ' The caption follows the same plural rule as in the add handler.
            If DataGridView22.Rows.Count = 0 Then TabControl3.TabPages(1).Text = "Добавить"
            If DataGridView22.Rows.Count = 1 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линия"
            If DataGridView22.Rows.Count > 1 And DataGridView22.Rows.Count < 5 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линии"
            If DataGridView22.Rows.Count > 4 Then TabControl3.TabPages(1).Text = "+ " & DataGridView22.Rows.Count & " линий"
        Catch ex As Exception
        End Try
    End Sub


#End Region


End Class
