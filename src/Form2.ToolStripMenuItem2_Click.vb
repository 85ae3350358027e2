' Handles a menu click on this form's grid by opening the Провод1 form beside the cursor and
' filling its DataGridView2 from the selected row. The click is first checked against row
' positions that depend on chep and kol. A rejected row shows an error, and nothing opens. Column
' 4 of every row is copied into Провод1.stolb, and the selected cell and row index are kept in
' Провод1.kab and Nomerprov. When RasEl is not 1, the column 4 text is split at semicolons into
' rows of DataGridView2, with combo options drawn from the DataGridView1 and DataGridView5 grids
' of Первоначальная_База; when it is 1, the whole text goes into one row offering every option.
' Most steps sit in empty Try blocks, so a failing step is skipped silently and the next one still
' runs.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Nomerprov receives the grid row index of the last accepted click; kol is the step used to
    ''' reject rows when chep is "Все".
    ''' </summary>
    Public Nomerprov, kol As Integer ' номер опоры

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        ' With chep "Все", rows at multiples of kol are rejected: for kol = 3 the loop tests rows
        ' 3, 6 and 9, so a click on row 6 stops here while row 0 passes; a kol of 0 or less
        ' rejects nothing.
        If chep = "Все" Then 'значит выбираем все провода
            For j = 1 To kol 'спан  'проверяем на правильность клик для каждого пролета отдельно
                If DataGridView1.CurrentCell.RowIndex = kol * j Then
                    MsgBox("Выбери провод/кабель для ОПОРЫ", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Next
        Else
            ' In every other mode only row 0 is refused.
            If DataGridView1.CurrentCell.RowIndex = 0 Then 'проверяем на правильность клик опоры
                MsgBox("Выбери провод/кабель для ОПОРЫ", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub 'чтобы не открывали форму и ничего не отображали
            End If
        End If
        ' Show is given this form as owner, and the location is set afterwards so the opened form
        ' lands at the current cursor position.
        Try
            Провод1.Show(Me)
            Провод1.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
        Catch ex As Exception
        End Try

        Try
            ' The index and cell are stored before the copy below, so they are kept even if that
            ' copy throws.
            Nomerprov = DataGridView1.CurrentCell.RowIndex
            Провод1.kab = DataGridView1.CurrentCell
            ' All 2001 entries of stolb are blanked first so values left from an earlier call with
            ' more rows do not survive; then each row's column 4 is copied by row index.
            For k = 0 To 2000
                Провод1.stolb(k) = ""
            Next
            For i = 0 To DataGridView1.Rows.Count - 1
                Провод1.stolb(i) = DataGridView1.Rows(i).Cells(4).Value
            Next
        Catch ex As Exception
        End Try
        ' RasEl = 1 takes the last branch, which shows the whole column 4 text in one row; any
        ' other value splits it into parts.
        If RasEl <> 1 Then
            Try
                ' A Nothing in column 4 makes ToString throw here, and the outer Catch leaves
                ' DataGridView2 as it was.
                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value.ToString <> "" Then
                    ' Example: "A; B;C" gives "A", " B" and "C"; the leading space of " B" is
                    ' dropped below, and each part becomes one row of DataGridView2.
                    Dim c1 As String() = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value.ToString.Split((";")) 'разделяем фазы и нулевой проводник
                    ' DataGridView2 is reset to a single row here; that row receives the options
                    ' and is the row that later rows are copied from.
                    Try
                        Провод1.DataGridView2.Rows.Clear()
                        Провод1.DataGridView2.RowCount = 1
                        Провод1.DataGridView2.Refresh()
                        Провод1.DataGridView2.Columns(1).Visible = True
                    Catch ex As Exception
                    End Try
                    Try
                        ' The selected row's column 8 is compared as text with column 1 of each
                        ' base row; the first match fills the options and leaves the loop, and
                        ' reaching the last row with no match takes the ElseIf branch.
                        For j = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1 'ищем провод на первоначальной базе
                            If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(8).Value.ToString = Первоначальная_База.DataGridView1.Item(1, j).Value Then
                                For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    Try
                                        ' Column 10 of a DataGridView5 row is a "^"-separated list
                                        ' of flags; when the flag at position j is "1", the texts
                                        ' of columns 1 and 2 joined by a space become an option. A
                                        ' row whose column 10 is missing or too short throws and
                                        ' is skipped by its own Catch.
                                        Dim b0 As String() = Первоначальная_База.DataGridView5.Item(10, k).Value.ToString.Split(("^")) 'Разделяем проводимость по участкам 
                                        For l = 0 To b0.Length - 1
                                            If b0(j) = "1" Then
                                                ' The test does not depend on l, so a hit happens at
                                                ' l = 0 and the option goes into the combo cell in
                                                ' column 0 of row 0.
                                                Dim SOPR As DataGridViewComboBoxCell = Провод1.DataGridView2.Item(l, 0)
                                                SOPR.Items.Add(Первоначальная_База.DataGridView5.Item(1, k).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, k).Value.ToString)
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                Next
                                ' Each part is placed in its own row; row k > 0 is added with
                                ' AddCopy from row 0, the row that received the options above.
                                Try
                                    If c1.Length >= 1 Then 'если участок в проводниках не пустой
                                        Dim sopro As DataGridViewComboBoxCell
                                        For k = 0 To c1.Length - 1
                                            If k <> 0 Then Провод1.DataGridView2.Rows.AddCopy(0)
                                            ' Remove(0, 1) drops only the first character, so a
                                            ' part with two leading spaces still keeps one.
                                            If c1(k).StartsWith(" ") Then 'если начинается с пробела
                                                sopro = Провод1.DataGridView2.Item(0, k)
                                                If sopro.Items.Contains(c1(k).Remove(0, 1)) Then
                                                    Провод1.DataGridView2.Item(0, k).Value = c1(k).Remove(0, 1)
                                                Else
                                                    ' Text not found among the gathered options is added
                                                    ' as a new option so the cell can hold it, and the
                                                    ' column 1 cell of that row turns red to mark it.
                                                    sopro.Items.Add(c1(k).Remove(0, 1))
                                                    Провод1.DataGridView2.Item(0, k).Value = c1(k).Remove(0, 1)
                                                    Провод1.DataGridView2.Item(1, k).Style.BackColor = Color.Red
                                                End If
                                            Else
                                                sopro = Провод1.DataGridView2.Item(0, k)
                                                If sopro.Items.Contains(c1(k)) Then
                                                    Провод1.DataGridView2.Item(0, k).Value = c1(k)
                                                Else
                                                    sopro.Items.Add(c1(k))
                                                    Провод1.DataGridView2.Item(0, k).Value = c1(k)
                                                    Провод1.DataGridView2.Item(1, k).Style.BackColor = Color.Red
                                                End If
                                            End If
                                        Next
                                    End If
                                    Провод1.DataGridView2.Columns(0).HeaderText = "Провод TELREVAN (Опора №" + DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value + ")"
                                Catch ex As Exception
                                End Try
                                ' Column 0's header has just been set from the selected row's
                                ' column 0; Exit For ends the search after the first matching base
                                ' row.
                                Exit For
                            ElseIf j = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                ' No base row matched: DataGridView2 is emptied to zero rows, each
                                ' part is added as its own row with itself as the only option,
                                ' every such row is marked red, and the header says no such wires
                                ' exist in the project.
                                Try
                                    Провод1.DataGridView2.Rows.Clear()
                                    Провод1.DataGridView2.RowCount = 0
                                    Провод1.DataGridView2.Refresh()
                                    Провод1.DataGridView2.Columns(1).Visible = True
                                    If c1.Length >= 1 Then 'если участок в проводниках не пустой
                                        For k = 0 To c1.Length - 1
                                            If c1(k).StartsWith(" ") Then 'если начинается с пробела
                                                Провод1.DataGridView2.Rows.Add(c1(k).Remove(0, 1))
                                                ' Rows.Add puts the text in as the cell value, and
                                                ' it is then also added as that cell's only option
                                                ' so the combo accepts it.
                                                Dim sopro As DataGridViewComboBoxCell = Провод1.DataGridView2.Item(0, k)
                                                sopro.Items.Add(c1(k).Remove(0, 1))
                                                Провод1.DataGridView2.Item(0, k).Value = c1(k).Remove(0, 1)
                                                Провод1.DataGridView2.Item(1, k).Style.BackColor = Color.Red
                                            Else
                                                Провод1.DataGridView2.Rows.Add(c1(k))
                                                Dim sopro As DataGridViewComboBoxCell = Провод1.DataGridView2.Item(0, k)
                                                sopro.Items.Add(c1(k))
                                                Провод1.DataGridView2.Item(0, k).Value = c1(k)
                                                Провод1.DataGridView2.Item(1, k).Style.BackColor = Color.Red
                                            End If
                                        Next
                                    End If
                                    Провод1.DataGridView2.Columns(0).HeaderText = "Таких проводов НЕТ в проекте!!!"
                                Catch ex As Exception
                                End Try
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                Else
                    ' Empty column 4: DataGridView2 keeps one blank row, which only receives the
                    ' options of a matched base row.
                    Try
                        Провод1.DataGridView2.Rows.Clear()
                        Провод1.DataGridView2.RowCount = 1
                        Провод1.DataGridView2.Refresh()
                        Провод1.DataGridView2.Columns(1).Visible = True
                    Catch ex As Exception
                    End Try
                    Try

                        For j = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1 'ищем провод на первоначальной базе
                            If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(8).Value.ToString = Первоначальная_База.DataGridView1.Item(1, j).Value Then
                                For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    Try
                                        Dim b0 As String() = Первоначальная_База.DataGridView5.Item(10, k).Value.ToString.Split(("^")) 'Разделяем проводимость по участкам 
                                        For l = 0 To b0.Length - 1
                                            If b0(j) = "1" Then
                                                Dim SOPR As DataGridViewComboBoxCell = Провод1.DataGridView2.Item(l, 0)
                                                SOPR.Items.Add(Первоначальная_База.DataGridView5.Item(1, k).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, k).Value.ToString)
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                Next
                                ' Unlike the branch above, no value is selected after a match; the
                                ' first match simply ends the search.
                                Exit For
                            ElseIf j = Первоначальная_База.DataGridView1.Rows.Count - 1 Then
                                ' If no base row matches, the single row is reset and column 1 is
                                ' hidden instead of marking anything red.
                                Try
                                    Провод1.DataGridView2.Rows.Clear()
                                    Провод1.DataGridView2.RowCount = 1
                                    Провод1.DataGridView2.Refresh()
                                    Провод1.DataGridView2.Columns(1).Visible = False

                                Catch ex As Exception
                                End Try
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
        Else
            ' With RasEl = 1 the flags in column 10 are ignored: every DataGridView5 row adds its
            ' columns 1 and 2 text to the single row's combo cell, and a row that throws is
            ' skipped.
            Try
                Try
                    Провод1.DataGridView2.Rows.Clear()
                    Провод1.DataGridView2.RowCount = 1
                    Провод1.DataGridView2.Refresh()
                    Провод1.DataGridView2.Columns(1).Visible = True

                Catch ex As Exception
                End Try


                For k = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                    Try
                        Dim SOPR As DataGridViewComboBoxCell = Провод1.DataGridView2.Item(0, 0)
                        SOPR.Items.Add(Первоначальная_База.DataGridView5.Item(1, k).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, k).Value.ToString)
                    Catch ex As Exception
                    End Try
                Next
                ' The whole column 4 text, semicolons included, becomes the value; it is added as
                ' an option first when absent, since DataGridView raises a data error for a combo
                ' cell value that is not among its items.
                Dim provText As String = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value.ToString
                Dim sopAll As DataGridViewComboBoxCell = Провод1.DataGridView2.Item(0, 0)
                If Not sopAll.Items.Contains(provText) Then sopAll.Items.Add(provText)
                Провод1.DataGridView2.Item(0, 0).Value = provText
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
