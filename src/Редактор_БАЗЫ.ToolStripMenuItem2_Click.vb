' Menu handler that, once the user confirms, copies every DataGridView20 row whose column-29 tag
' is "2" into the Провода_Zalnonix table of Database1DataSet1 under new sequential IDs, and then
' saves that table through its table adapter. While building each row it reorders the column-11
' "^" flag list from DataGridView10 row order into DataGridView1 row order, and updates the tags
' and match marks linking those two grids. Before the first row is added, the column-1 values and
' column-29 tags of DataGridView2 are copied into an array. After the save, that array is used to
' restore DataGridView2's status icons and colours. Error and cancel paths both end at label 2,
' which puts the toolbar back.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports DocumentFormat.OpenXml

Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' A confirmation prompt guards the operation. The tab switch and the DataGridView2 snapshot
    ''' happen only after the user answers Yes.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Try
            Dim Message As String = "Вы уверены, что хотите добавить ВСЕ новые провода???"
            Dim Buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim Title As String = "Сообщение"
            Dim Result As MsgBoxResult = MsgBox(Message, Buttons + MsgBoxStyle.Question + TopMostMsg, Title)
            ' Any answer other than Yes skips all work, so nothing is added and nothing is saved.
            If Result = MsgBoxResult.No Or Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Then
                GoTo 2
            End If
            ' Resets ComboBox22 to its first entry before the grids are read.
            If ComboBox22.SelectedIndex <> 0 Then
                ComboBox22.SelectedIndex = 0
            End If
            ' Swaps the toolbar into its busy layout for the duration of the operation. The
            ' controls hidden here are shown again at label 2.
            ToolStripTextBox1.Visible = True
            ToolStripLabel1.Visible = False
            ToolStripButton14.Visible = False
            ToolStripSplitButton1.Visible = False
            ' Update repaints the form now, so the toolbar change shows before the long loops
            ' start.
            Update()
            Me.TabControl2.SelectedIndex = 1
            ' Snapshot of DataGridView2, one row per grid row. Column 0 holds the column-1 value
            ' and column 1 holds the column-29 tag. Index 2 is never filled.
            Dim s(0 To DataGridView2.RowCount - 1, 0 To 2) As String
            ' pr stays 0 until the first marked row is met. It triggers the one-time snapshot and
            ' ID scan, and later decides whether a save happens at all.
            Dim pr As Integer = 0
            Dim max1 As Integer = 0
            Dim max2 As Integer = DataGridView2.RowCount - 1
            ' Clearing the current cell and ending the edit commits any pending edit, so the
            ' snapshot reads committed values.
            DataGridView2.CurrentCell = Nothing
            DataGridView2.EndEdit()
            For k = 0 To DataGridView20.RowCount - 1
                ' A tag of "2" marks a wire not yet in the table. Rows with other tags are left
                ' alone.
                If DataGridView20.Item(29, k).Tag = "2" Then
                    If pr = 0 Then
                        ' The snapshot is taken only once, just before the first new row is added
                        ' to the table.
                        For j = 0 To DataGridView2.RowCount - 1
                            s(j, 0) = DataGridView2.Item(1, j).Value
                            s(j, 1) = DataGridView2.Item(29, j).Tag
                        Next
                        Try
                            ' Finds the largest ID in column 0 of the table. On an empty table the
                            ' loop does nothing, and max1 stays 0, so the first new ID is 1. An
                            ' exception in the scan is swallowed and leaves whatever maximum was
                            ' reached so far.
                            For n = 0 To Me.Database1DataSet1.Провода_Zalnonix.Rows.Count - 1
                                If Me.Database1DataSet1.Провода_Zalnonix.Rows(n)(0) > max1 Then
                                    max1 = Me.Database1DataSet1.Провода_Zalnonix.Rows(n)(0)
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' Example: existing IDs 3, 7 and 5 give a max1 of 7, so the first new row
                        ' gets 8 and the next gets 9 through the Else branch.
                        max1 = max1 + 1
                        pr = 1
                    Else
                        max1 = max1 + 1
                    End If
                    Dim Row As DataRow
                    Row = Me.Database1DataSet1.Провода_Zalnonix.NewRow
                    With Row
                        ' The new row mostly takes its values from grid column index+1. Table
                        ' items 6 and 9 are not set here.
                        .Item(0) = max1
                        .Item(1) = DataGridView20.Item(2, k).Value
                        .Item(2) = DataGridView20.Item(3, k).Value
                        .Item(3) = DataGridView20.Item(4, k).Value
                        .Item(4) = DataGridView20.Item(5, k).Value
                        .Item(5) = DataGridView20.Item(6, k).Value
                        .Item(7) = DataGridView20.Item(8, k).Value
                        .Item(8) = DataGridView20.Item(9, k).Value
                        ' Item 10 first gets the raw column-11 text. It is replaced by the
                        ' reordered list at the end of the Try, and stays raw if anything in that
                        ' block throws.
                        .Item(10) = DataGridView20.Item(11, k).Value
                        Dim t1() As String
                        Try
                            ' t1 holds one flag per DataGridView10 row, in that grid's row order.
                            ' If t1 has fewer parts than DataGridView10 has rows, a lookup throws,
                            ' the outer catch ends the reordering, and item 10 keeps the raw text.
                            t1 = DataGridView20.Item(11, k).Value.ToString.Split("^")
                            Dim otv As String = ""
                            ' Builds otv in DataGridView1 row order. Each row contributes the flag
                            ' of the first DataGridView10 row with the same column-2 value, or "0"
                            ' if no row matches. Example: DataGridView10 holds A, B, C with t1 =
                            ' "1^0^0", and DataGridView1 holds C, X, A. The result is "0^0^1".
                            For k1 = 0 To DataGridView1.RowCount - 1
                                Dim vv As Integer = 0
                                For k2 = 0 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(2, k2).Value = DataGridView1.Item(2, k1).Value Then
                                        vv = 1
                                        If otv = "" Then
                                            otv = t1(k2)
                                        Else
                                            otv = otv & "^" & t1(k2)
                                        End If
                                        Try
                                            ' Only flags equal to "1" touch the tags, and the last
                                            ' DataGridView1 row is excluded from this step.
                                            If t1(k2) = "1" And k1 <> DataGridView1.RowCount - 1 Then
                                                ' The key is column 2 # column 3 # column 8 of the
                                                ' wire row. The test asks whether the DataGridView10
                                                ' column-0 tag, with this key removed from its start
                                                ' or its end together with its "^", equals the
                                                ' DataGridView1 tag. If so, the DataGridView1 tag
                                                ' takes the full DataGridView10 tag.
                                                If DataGridView10.Item(0, k2).Tag.ToString.Replace("^" + DataGridView20.Item(2, k).Value + "#" + DataGridView20.Item(3, k).Value + "#" + DataGridView20.Item(8, k).Value, "") = DataGridView1.Item(0, k1).Tag Or DataGridView10.Item(0, k2).Tag.ToString.Replace(DataGridView20.Item(2, k).Value + "#" + DataGridView20.Item(3, k).Value + "#" + DataGridView20.Item(8, k).Value + "^", "") = DataGridView1.Item(0, k1).Tag Then
                                                    DataGridView1.Item(0, k1).Tag = DataGridView10.Item(0, k2).Tag
                                                    Try
                                                        ' After the tags are copied, the two rows count as
                                                        ' matching only if the column-0 and column-1 tags
                                                        ' agree and the values in columns 3 to 5 are equal.
                                                        ' The column-9 tag, icon, tooltip and colours on
                                                        ' both grids are set to match or mismatch. On a
                                                        ' match, column 11 of the DataGridView10 row is also
                                                        ' cleared.
                                                        If DataGridView10.Item(0, k2).Tag = DataGridView1.Item(0, k1).Tag And DataGridView10.Item(1, k2).Tag = DataGridView1.Item(1, k1).Tag And DataGridView10.Item(3, k2).Value = DataGridView1.Item(3, k1).Value And DataGridView10.Item(4, k2).Value = DataGridView1.Item(4, k1).Value And DataGridView10.Item(5, k2).Value = DataGridView1.Item(5, k1).Value Then
                                                            DataGridView1.Item(9, k1).Tag = "1"
                                                            DataGridView1.Item(9, k1).Tag = "1"
                                                            DataGridView1.Item(9, k1).Value = My.Resources.равно
                                                            DataGridView1.Item(9, k1).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                            DataGridView1.Item(2, k1).Style.ForeColor = Color.Black
                                                            DataGridView1.Item(0, k1).Style.ForeColor = Color.Black
                                                            DataGridView1.Item(4, k1).Style.ForeColor = Color.Black
                                                            DataGridView10.Item(9, k2).Tag = "1"
                                                            DataGridView10.Item(9, k2).Value = My.Resources.равно
                                                            DataGridView10.Item(9, k2).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                            DataGridView10.Item(11, k2).Value = DBNull.Value
                                                            DataGridView10.Item(11, k2).ToolTipText = ""
                                                            DataGridView10.Item(2, k2).Style.ForeColor = Color.Black
                                                            DataGridView10.Item(0, k2).Style.ForeColor = Color.Black
                                                            DataGridView10.Item(4, k2).Style.ForeColor = Color.Black
                                                        Else
                                                            DataGridView1.Item(9, k1).Tag = "0"
                                                            DataGridView1.Item(9, k1).Value = My.Resources.Неравно
                                                            DataGridView1.Item(9, k1).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                            DataGridView1.Item(2, k1).Style.ForeColor = Color.Red
                                                            DataGridView1.Item(0, k1).Style.ForeColor = Color.Red
                                                            DataGridView1.Item(4, k1).Style.ForeColor = Color.Red
                                                            DataGridView10.Item(9, k2).Tag = "0"
                                                            DataGridView10.Item(9, k2).Value = My.Resources.Неравно
                                                            DataGridView10.Item(9, k2).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                            DataGridView10.Item(2, k2).Style.ForeColor = Color.Red
                                                            DataGridView10.Item(0, k2).Style.ForeColor = Color.Red
                                                            DataGridView10.Item(4, k2).Style.ForeColor = Color.Red
                                                        End If
                                                    Catch ex4 As Exception
                                                    End Try
                                                Else
                                                    ' When the tags did not line up, the key is added to
                                                    ' the DataGridView1 column-0 tag, with a "^"
                                                    ' separator unless the tag is empty.
                                                    If DataGridView1.Item(0, k1).Tag = "" Then
                                                        DataGridView1.Item(0, k1).Tag = DataGridView20.Item(2, k).Value + "#" + DataGridView20.Item(3, k).Value + "#" + DataGridView20.Item(8, k).Value
                                                    Else
                                                        DataGridView1.Item(0, k1).Tag = DataGridView1.Item(0, k1).Tag + "^" + DataGridView20.Item(2, k).Value + "#" + DataGridView20.Item(3, k).Value + "#" + DataGridView20.Item(8, k).Value
                                                    End If
                                                End If
                                            End If
                                        Catch ex1 As Exception
                                        End Try
                                        ' Only the first DataGridView10 row with the same column-2
                                        ' value is used.
                                        Exit For
                                    End If
                                Next
                                ' A DataGridView1 row with no counterpart in DataGridView10 still
                                ' takes a "0" slot, so otv always has one entry per DataGridView1
                                ' row.
                                If vv = 0 Then
                                    If otv = "" Then
                                        otv = "0"
                                    Else
                                        otv = otv & "^0"
                                    End If
                                End If
                            Next
                            .Item(10) = otv
                        Catch ex As Exception
                        End Try
                        .Item(11) = DataGridView20.Item(12, k).Value
                        .Item(12) = DataGridView20.Item(13, k).Value
                        .Item(13) = DataGridView20.Item(14, k).Value
                        .Item(14) = DataGridView20.Item(15, k).Value
                        .Item(15) = DataGridView20.Item(16, k).Value
                        .Item(16) = DataGridView20.Item(17, k).Value
                        .Item(17) = DataGridView20.Item(18, k).Value
                        .Item(18) = DataGridView20.Item(19, k).Value
                        .Item(19) = DataGridView20.Item(20, k).Value
                        .Item(20) = DataGridView20.Item(21, k).Value
                        .Item(21) = DataGridView20.Item(22, k).Value
                        .Item(22) = DataGridView20.Item(23, k).Value
                        .Item(23) = DataGridView20.Item(24, k).Value
                        .Item(24) = DataGridView20.Item(25, k).Value
                        .Item(25) = DataGridView20.Item(26, k).Value
                        .Item(26) = DataGridView20.Item(27, k).Value
                        .Item(27) = DataGridView20.Item(28, k).Value
                    End With
                    ' The row is added to the in-memory table only. Nothing is written until the
                    ' save after the loop.
                    Me.Database1DataSet1.Провода_Zalnonix.Rows.Add(Row)
                    ' Retagging the row "1" stops a later run from adding the same wire again. Its
                    ' column-31 cell is cleared, and it is shown as matching.
                    DataGridView20.Item(29, k).Tag = "1"
                    DataGridView20.Item(29, k).Value = My.Resources.равно
                    DataGridView20.Item(29, k).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                    DataGridView20.Item(31, k).Value = DBNull.Value
                    DataGridView20.Item(2, k).Style.ForeColor = Color.Black
                    DataGridView20.Item(0, k).Style.ForeColor = Color.Black
                    DataGridView20.Item(3, k).Style.ForeColor = Color.Black
                    DataGridView20.Item(8, k).Style.ForeColor = Color.Black
                End If
            Next
            ' The save and the DataGridView2 restore run only when at least one row was added.
            If pr = 1 Then
                ' The table adapter writes the added rows to the database. AcceptChanges then
                ' marks them unchanged, so they are not sent again on a later Update.
                DataGridView2.Update()
                Провода_ZalnonixTableAdapter.Update(Me.Database1DataSet1.Провода_Zalnonix)
                Me.Database1DataSet1.Провода_Zalnonix.AcceptChanges()
                For i = 0 To DataGridView2.RowCount - 1
                    ' Column 0 is renumbered from 1 to the row count in the current grid order.
                    DataGridView2.Item(0, i).Value = CStr(i + 1)
                    ' Each row takes the tag of the first snapshot entry with the same column-1
                    ' value. Values "0" and "2" colour the row red, with the unequal icon or the
                    ' plus icon. Value "1" colours it black with the equal icon.
                    For k = 0 To max2
                        If DataGridView2.Item(1, i).Value = s(k, 0) Then
                            DataGridView2.Item(29, i).Tag = s(k, 1)
                            If s(k, 1) = "0" Then
                                DataGridView2.Item(29, i).Value = My.Resources.Неравно
                                DataGridView2.Item(29, i).ToolTipText = "Провода НЕ соответствуют!!!"
                                DataGridView2.Item(2, i).Style.ForeColor = Color.Red
                                DataGridView2.Item(0, i).Style.ForeColor = Color.Red
                                DataGridView2.Item(3, i).Style.ForeColor = Color.Red
                                DataGridView2.Item(8, i).Style.ForeColor = Color.Red
                            End If
                            If s(k, 1) = "1" Then
                                DataGridView2.Item(29, i).Value = My.Resources.равно
                                DataGridView2.Item(29, i).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                DataGridView2.Item(2, i).Style.ForeColor = Color.Black
                                DataGridView2.Item(0, i).Style.ForeColor = Color.Black
                                DataGridView2.Item(3, i).Style.ForeColor = Color.Black
                                DataGridView2.Item(8, i).Style.ForeColor = Color.Black
                            End If
                            If s(k, 1) = "2" Then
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
                ' Rows whose column-29 tag is still empty after the restore are set to "1" and
                ' shown as matching. These include rows whose column-1 value is not in the
                ' snapshot.
                For i = 0 To DataGridView2.RowCount - 1
                    If DataGridView2.Item(29, i).Tag = "" Or DataGridView2.Item(29, i).Tag = Nothing Then
                        DataGridView2.Item(29, i).Tag = "1"
                        DataGridView2.Item(29, i).Value = My.Resources.равно
                        DataGridView2.Item(29, i).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                        DataGridView2.Item(2, i).Style.ForeColor = Color.Black
                        DataGridView2.Item(0, i).Style.ForeColor = Color.Black
                        DataGridView2.Item(3, i).Style.ForeColor = Color.Black
                        DataGridView2.Item(8, i).Style.ForeColor = Color.Black
                    End If
                Next
            End If
            ' The toast is shown inside its own Try, so a failure to show it is ignored and does
            ' not raise the error message box.
            Try
                Dim v As Integer = rng.Next(2000, 2000)
                Dim toast As New ToastForm(v, "Провода добавлены!!!") With {
                    .Height = rng.Next(100, 100)
                }
                toast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Any other failure is reported in a message box. Rows already added to the in-memory
            ' table before the failure are kept there.
            MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
        End Try
2:
        ' Reached after Yes, after a declined prompt and after any reported exception, so the
        ' toolbar is always restored.
        ToolStripTextBox1.Visible = False
        ' Shows again the toolbar controls hidden at the start of the operation.
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub
End Class
