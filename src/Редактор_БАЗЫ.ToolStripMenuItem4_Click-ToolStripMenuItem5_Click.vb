' Two menu handlers copy every row marked new in a comparison grid into a typed DataSet table,
' give each a fresh ID and save the table through its adapter: DataGridView40 feeds _Стойка_ж_б,
' shown in DataGridView4, and DataGridView50 feeds Каталог, shown in DataGridView5. Both run in
' the same order: ask for confirmation, switch tab and swap toolbar items, record the main grid's
' status tags, add the rows, save and accept changes, then renumber the main grid and reapply
' tags, icons and colours. Status tags are the strings "0", "1" and "2", shown with the Неравно,
' Равно and Плюс icons. The toolbar items are put back at the end whether the user cancels, the
' work succeeds or an error is shown.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Added to the style of every message box in both handlers, alongside the button and icon
    ''' flags.
    ''' </summary>
    Private Const TopMostMsg As Integer = &H1000&
    ''' <summary>
    ''' Shared by both handlers for the toast's constructor argument and height.
    ''' </summary>
    Dim rng As New Random

    ''' <summary>
    ''' Set to its first item before the _Стойка_ж_б import records DataGridView4.
    ''' </summary>
    Friend WithEvents ComboBox24 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Shown while an import runs, in place of ToolStripLabel1, ToolStripButton14 and
    ''' ToolStripSplitButton1, and hidden again when the handler ends.
    ''' </summary>
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton

    ''' <summary>
    ''' Adds each DataGridView40 row whose column 14 tag is "2" to _Стойка_ж_б, saves it, then
    ''' rebuilds the status display of DataGridView4.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        Try
            Dim messagetext As String = "Вы уверены, что хотите добавить ВСЕ новые стойки???"
            Dim titlebox As String = "Сообщение"
            Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim myresponse As MsgBoxResult = MsgBox(messagetext, style + MsgBoxStyle.Question + TopMostMsg, titlebox)
            ' Only Yes continues; No, Cancel or closing the dialog leave by Exit Try, which still
            ' reaches the toolbar restore after the outer Try.
            If myresponse = MsgBoxResult.No Or myresponse = MsgBoxResult.Cancel Or myresponse = MsgBoxResult.Abort Or myresponse = MsgBoxResult.Ignore Then
                Exit Try
            End If

            ' Update repaints the form at once, so the new tab and the swapped toolbar appear
            ' before the loop holds the UI thread.
            TabControl2.SelectedIndex = 3
            ToolStripTextBox1.Visible = True
            ToolStripLabel1.Visible = False
            ToolStripButton14.Visible = False
            ToolStripSplitButton1.Visible = False
            Update()
            If ComboBox24.SelectedIndex <> 0 Then ComboBox24.SelectedIndex = 0
            ' Records each DataGridView4 row's column 1 value in m(i,0) and its column 14 tag in
            ' m(i,1); the third slot is unused. Tags live on grid cells, not in the table, so they
            ' are matched back by column 1 after the save. With no rows, m is empty and sm is -1,
            ' so the restore loop does nothing.
            Dim m(DataGridView4.RowCount - 1, 2) As String
            Dim sm As Integer = DataGridView4.RowCount - 1
            Dim smsm As Integer = 0
            Dim sm1 As Integer = 0
            DataGridView4.CurrentCell = Nothing
            For i4 As Integer = 0 To DataGridView40.RowCount - 1
                ' Only rows tagged "2" are copied; each copied row is retagged "1" below, so
                ' running the command again does not add it twice.
                If DataGridView40.Item(14, i4).Tag = "2" Then
                    ' smsm marks the first copied row: only then are the grid recorded and the
                    ' highest ID found, and it later decides whether anything is saved. Later rows
                    ' just add 1 to sm1.
                    If smsm = 0 Then
                        For i1 As Integer = 0 To DataGridView4.RowCount - 1
                            m(i1, 0) = DataGridView4.Item(1, i1).Value
                            m(i1, 1) = DataGridView4.Item(14, i1).Tag

                        Next
                        Try
                            ' New IDs start one past the largest column 0 value. For example, IDs
                            ' 3, 7 and 5 give 8, then 9 and 10 for later rows, and an empty table
                            ' starts at 1. Deleted rows and rows without an ID are skipped. If a
                            ' value fails the comparison, the scan stops and the largest value
                            ' found so far is used.
                            For ii As Integer = 0 To Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                Dim r As DataRow = Database1DataSet1._Стойка_ж_б.Rows(ii)
                                If r.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(r.Item(0)) AndAlso r.Item(0) > sm1 Then sm1 = r.Item(0)
                            Next
                        Catch ex As Exception
                        End Try

                        sm1 = sm1 + 1
                        smsm = 1
                    Else
                        sm1 = sm1 + 1
                    End If

                    ' Grid column n goes to table column n-1; grid columns 0 and 1 are not copied,
                    ' and table column 9 (grid column 10) is not set, so it keeps the table's
                    ' default value.
                    Dim nrow As DataRow = Database1DataSet1._Стойка_ж_б.NewRow
                    With nrow
                        .Item(0) = sm1
                        .Item(1) = DataGridView40.Item(2, i4).Value
                        .Item(2) = DataGridView40.Item(3, i4).Value
                        .Item(3) = DataGridView40.Item(4, i4).Value
                        .Item(4) = DataGridView40.Item(5, i4).Value
                        .Item(5) = DataGridView40.Item(6, i4).Value
                        .Item(6) = DataGridView40.Item(7, i4).Value
                        .Item(7) = DataGridView40.Item(8, i4).Value
                        .Item(8) = DataGridView40.Item(9, i4).Value
                        .Item(10) = DataGridView40.Item(11, i4).Value
                        .Item(11) = DataGridView40.Item(12, i4).Value
                        .Item(12) = DataGridView40.Item(13, i4).Value

                    End With
                    ' The row is only marked Added here; nothing reaches the database until the
                    ' adapter update after the loop.
                    Me.Database1DataSet1._Стойка_ж_б.Rows.Add(nrow)
                    ' The source row now shows as matching: tag "1", the Равно icon, black text,
                    ' and column 16 cleared.
                    DataGridView40.Item(14, i4).Tag = "1"
                    DataGridView40.Item(14, i4).Value = My.Resources.Равно
                    DataGridView40.Item(14, i4).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                    DataGridView40.Item(16, i4).Value = System.DBNull.Value
                    DataGridView40.Item(2, i4).Style.ForeColor = System.Drawing.Color.Black
                    DataGridView40.Item(0, i4).Style.ForeColor = System.Drawing.Color.Black
                    DataGridView40.Item(12, i4).Style.ForeColor = System.Drawing.Color.Black

                End If
            Next

            ' Runs only if at least one row was added. If the adapter update throws, control jumps
            ' to the outer Catch and the renumbering and toast are skipped.
            If smsm = 1 Then
                DataGridView4.Update()
                Стойка_ж_бTableAdapter.Update(Database1DataSet1._Стойка_ж_б)
                ' Leaves every row Unchanged, so a later adapter update does not send these rows
                ' again.
                Database1DataSet1._Стойка_ж_б.AcceptChanges()
                Try
                    For i1 As Integer = 0 To DataGridView4.RowCount - 1
                        ' Column 0 is renumbered 1, 2, 3 in display order, so added rows continue
                        ' the sequence.
                        DataGridView4.Item(0, i1).Value = CStr(i1 + 1)


                        ' Takes the first recorded row with the same column 1 value; grid rows
                        ' sharing a column 1 value therefore all get that first row's tag.
                        For i2 As Integer = 0 To sm
                            If DataGridView4.Item(1, i1).Value = m(i2, 0) Then

                                DataGridView4.Item(14, i1).Tag = m(i2, 1)
                                ' Tag "0" gives Неравно and red text, "1" gives Равно and black,
                                ' "2" gives Плюс and red, in columns 0, 2 and 12; any other tag is
                                ' stored but changes nothing shown.
                                If m(i2, 1) = "0" Then
                                    DataGridView4.Item(14, i1).Value = My.Resources.Неравно
                                    DataGridView4.Item(14, i1).ToolTipText = "Стойки НЕ соответствуют!!!"
                                    DataGridView4.Item(2, i1).Style.ForeColor = System.Drawing.Color.Red
                                    DataGridView4.Item(0, i1).Style.ForeColor = System.Drawing.Color.Red
                                    DataGridView4.Item(12, i1).Style.ForeColor = System.Drawing.Color.Red
                                End If
                                If m(i2, 1) = "1" Then
                                    DataGridView4.Item(14, i1).Value = My.Resources.Равно
                                    DataGridView4.Item(14, i1).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                    DataGridView4.Item(2, i1).Style.ForeColor = System.Drawing.Color.Black
                                    DataGridView4.Item(0, i1).Style.ForeColor = System.Drawing.Color.Black
                                    DataGridView4.Item(12, i1).Style.ForeColor = System.Drawing.Color.Black
                                End If
                                If m(i2, 1) = "2" Then
                                    DataGridView4.Item(14, i1).ToolTipText = "Новая стойка!!!"
                                    DataGridView4.Item(2, i1).Style.ForeColor = System.Drawing.Color.Red
                                    DataGridView4.Item(0, i1).Style.ForeColor = System.Drawing.Color.Red
                                    DataGridView4.Item(12, i1).Style.ForeColor = System.Drawing.Color.Red
                                    DataGridView4.Item(14, i1).Value = My.Resources.Плюс
                                End If
                                Exit For

                            End If
                        Next

                    Next
                    ' Rows still without a tag were not in the recorded grid, which includes the
                    ' rows just added; they are marked "1" and shown as matching.
                    For i12 As Integer = 0 To DataGridView4.RowCount - 1
                        If DataGridView4.Item(14, i12).Tag = "" Or DataGridView4.Item(14, i12).Tag = Nothing Then
                            DataGridView4.Item(14, i12).Tag = "1"
                            DataGridView4.Item(14, i12).Value = My.Resources.Равно
                            DataGridView4.Item(14, i12).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                            DataGridView4.Item(2, i12).Style.ForeColor = System.Drawing.Color.Black
                            DataGridView4.Item(0, i12).Style.ForeColor = System.Drawing.Color.Black
                            DataGridView4.Item(12, i12).Style.ForeColor = System.Drawing.Color.Black
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If

            Try
                ' Random.Next returns its lower bound when both bounds are equal, so the argument
                ' is always 2000 and the height 100. A failure to show the toast is ignored.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Стойки добавлена!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Errors not handled inside, such as a failed adapter update, are shown here, and
            ' execution then goes on to the toolbar restore.
            MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
        End Try

        ' Reached on every path out of the Try, including cancel, so the busy toolbar state is
        ' undone.
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub

    ''' <summary>
    ''' Same steps as the _Стойка_ж_б import, applied to DataGridView50, the Каталог table and
    ''' DataGridView5, with status tags in column 24.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        Try
            Dim messagetext As String = "Вы уверены, что хотите добавить ВСЕ новые позиции каталога???"
            Dim titlebox As String = "Сообщение"
            Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim myresponse As MsgBoxResult = MsgBox(messagetext, style + MsgBoxStyle.Question + TopMostMsg, titlebox)
            If myresponse = MsgBoxResult.No Or myresponse = MsgBoxResult.Cancel Or myresponse = MsgBoxResult.Abort Or myresponse = MsgBoxResult.Ignore Then
                Exit Try
            End If
            ' Tab index 4 and ComboBox21 take the places of tab index 3 and ComboBox24 in the
            ' other handler.
            TabControl2.SelectedIndex = 4
            ToolStripTextBox1.Visible = True
            ToolStripLabel1.Visible = False
            ToolStripButton14.Visible = False
            ToolStripSplitButton1.Visible = False
            Update()
            If ComboBox21.SelectedIndex <> 0 Then ComboBox21.SelectedIndex = 0
            DataGridView5.CurrentCell = Nothing
            ' Records each DataGridView5 row's column 1 value and column 24 tag, so tags can be
            ' matched back after the save.
            Dim m(DataGridView5.RowCount - 1, 2) As String
            Dim sm As Integer = DataGridView5.RowCount - 1
            Dim smsm As Integer = 0
            Dim sm1 As Integer = 0
            For i4 As Integer = 0 To DataGridView50.RowCount - 1
                ' Rows tagged "2" are copied and then retagged "1", which stops a second run from
                ' adding them again.
                If DataGridView50.Item(24, i4).Tag = "2" Then
                    If smsm = 0 Then
                        For i1 As Integer = 0 To DataGridView5.RowCount - 1
                            m(i1, 0) = DataGridView5.Item(1, i1).Value
                            m(i1, 1) = DataGridView5.Item(24, i1).Tag

                        Next
                        Try
                            For ii As Integer = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                ' Next ID is the largest column 0 value plus 1; an empty table
                                ' starts at 1, deleted rows and rows without an ID are skipped,
                                ' and a failed comparison keeps the maximum found so far.
                                Dim r As DataRow = Database1DataSet1.Каталог.Rows(ii)
                                If r.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(r.Item(0)) AndAlso r.Item(0) > sm1 Then sm1 = r.Item(0)
                            Next
                        Catch ex As Exception
                        End Try
                        sm1 = sm1 + 1
                        smsm = 1
                    Else
                        sm1 = sm1 + 1
                    End If

                    ' Grid column n goes to table column n-1 for table columns 1 to 6 and 8 to 22;
                    ' table column 7 (grid column 8) is not set and keeps its default value.
                    Dim nrow As DataRow = Database1DataSet1.Каталог.NewRow
                    With nrow
                        .Item(0) = sm1
                        .Item(1) = DataGridView50.Item(2, i4).Value
                        .Item(2) = DataGridView50.Item(3, i4).Value
                        .Item(3) = DataGridView50.Item(4, i4).Value
                        .Item(4) = DataGridView50.Item(5, i4).Value
                        .Item(5) = DataGridView50.Item(6, i4).Value
                        .Item(6) = DataGridView50.Item(7, i4).Value
                        .Item(8) = DataGridView50.Item(9, i4).Value
                        .Item(9) = DataGridView50.Item(10, i4).Value
                        .Item(10) = DataGridView50.Item(11, i4).Value
                        .Item(11) = DataGridView50.Item(12, i4).Value
                        .Item(12) = DataGridView50.Item(13, i4).Value
                        .Item(13) = DataGridView50.Item(14, i4).Value
                        .Item(14) = DataGridView50.Item(15, i4).Value
                        .Item(15) = DataGridView50.Item(16, i4).Value
                        .Item(16) = DataGridView50.Item(17, i4).Value
                        .Item(17) = DataGridView50.Item(18, i4).Value
                        .Item(18) = DataGridView50.Item(19, i4).Value
                        .Item(19) = DataGridView50.Item(20, i4).Value
                        .Item(20) = DataGridView50.Item(21, i4).Value
                        .Item(21) = DataGridView50.Item(22, i4).Value
                        .Item(22) = DataGridView50.Item(23, i4).Value


                    End With
                    Me.Database1DataSet1.Каталог.Rows.Add(nrow)
                    ' Marks the source row as matching, with black text in columns 0, 2, 3 and 11,
                    ' and clears column 26.
                    DataGridView50.Item(24, i4).Tag = "1"
                    DataGridView50.Item(24, i4).Value = My.Resources.Равно
                    DataGridView50.Item(24, i4).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                    DataGridView50.Item(2, i4).Style.ForeColor = System.Drawing.Color.Black
                    DataGridView50.Item(3, i4).Style.ForeColor = System.Drawing.Color.Black
                    DataGridView50.Item(0, i4).Style.ForeColor = System.Drawing.Color.Black
                    DataGridView50.Item(11, i4).Style.ForeColor = System.Drawing.Color.Black
                    DataGridView50.Item(26, i4).Value = System.DBNull.Value
                End If
            Next

            ' Saves only when something was added; AcceptChanges then leaves all rows Unchanged.
            If smsm = 1 Then
                DataGridView5.Update()
                КаталогTableAdapter.Update(Database1DataSet1.Каталог)
                Database1DataSet1.Каталог.AcceptChanges()
                Try


                    For i1 As Integer = 0 To DataGridView5.RowCount - 1
                        ' Renumbers column 0 from 1 in display order.
                        DataGridView5.Item(0, i1).Value = CStr(i1 + 1)
                        For i2 As Integer = 0 To sm
                            ' Reapplies the tag of the first recorded row with the same column 1
                            ' value; colours go to columns 0, 2, 3 and 11, with the same tag
                            ' meanings as in the other handler.
                            If DataGridView5.Item(1, i1).Value = m(i2, 0) Then
                                DataGridView5.Item(24, i1).Tag = m(i2, 1)
                                If m(i2, 1) = "0" Then
                                    DataGridView5.Item(24, i1).Value = My.Resources.Неравно
                                    DataGridView5.Item(24, i1).ToolTipText = "Позиции НЕ соответствуют!!!"
                                    DataGridView5.Item(2, i1).Style.ForeColor = System.Drawing.Color.Red
                                    DataGridView5.Item(3, i1).Style.ForeColor = System.Drawing.Color.Red
                                    DataGridView5.Item(0, i1).Style.ForeColor = System.Drawing.Color.Red
                                    DataGridView5.Item(11, i1).Style.ForeColor = System.Drawing.Color.Red
                                End If
                                If m(i2, 1) = "1" Then
                                    DataGridView5.Item(24, i1).Value = My.Resources.Равно
                                    DataGridView5.Item(24, i1).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                    DataGridView5.Item(2, i1).Style.ForeColor = System.Drawing.Color.Black
                                    DataGridView5.Item(3, i1).Style.ForeColor = System.Drawing.Color.Black
                                    DataGridView5.Item(0, i1).Style.ForeColor = System.Drawing.Color.Black
                                    DataGridView5.Item(11, i1).Style.ForeColor = System.Drawing.Color.Black
                                End If
                                If m(i2, 1) = "2" Then
                                    DataGridView5.Item(24, i1).ToolTipText = "Новая позиция арматуры!!!"
                                    DataGridView5.Item(2, i1).Style.ForeColor = System.Drawing.Color.Red
                                    DataGridView5.Item(3, i1).Style.ForeColor = System.Drawing.Color.Red
                                    DataGridView5.Item(0, i1).Style.ForeColor = System.Drawing.Color.Red
                                    DataGridView5.Item(11, i1).Style.ForeColor = System.Drawing.Color.Red
                                    DataGridView5.Item(24, i1).Value = My.Resources.Плюс
                                End If
                                Exit For

                            End If
                        Next

                    Next
                    ' Untagged rows, including the newly added ones, become "1" with the Равно
                    ' icon and black text.
                    For i12 As Integer = 0 To DataGridView5.RowCount - 1
                        If DataGridView5.Item(24, i12).Tag = "" Or DataGridView5.Item(24, i12).Tag = Nothing Then
                            DataGridView5.Item(24, i12).Tag = "1"
                            DataGridView5.Item(24, i12).Value = My.Resources.Равно
                            DataGridView5.Item(24, i12).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                            DataGridView5.Item(2, i12).Style.ForeColor = System.Drawing.Color.Black
                            DataGridView5.Item(3, i12).Style.ForeColor = System.Drawing.Color.Black
                            DataGridView5.Item(0, i12).Style.ForeColor = System.Drawing.Color.Black
                            DataGridView5.Item(11, i12).Style.ForeColor = System.Drawing.Color.Black

                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
            Try
                ' Passes 2000 and height 100 every time, as in the other handler; toast errors are
                ' ignored.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Каталог обновлен!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception

            End Try
            DataGridView5.ClearSelection()
            ' Selecting the last row scrolls it into view. With no rows nothing is selected; the
            ' toolbar restore still runs.
            If DataGridView5.RowCount > 0 Then DataGridView5.CurrentCell = DataGridView5.Item(0, DataGridView5.RowCount - 1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
        End Try
        ' Restores the toolbar on every path out of the Try, including cancel.
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub

End Class
