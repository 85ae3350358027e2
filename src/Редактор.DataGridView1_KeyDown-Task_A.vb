' Works with a table in a grid form whose rows are paired with objects in an AutoCAD drawing. Key
' handling clears or pastes text in fixed columns. Two buttons move the selected row down or up
' past hidden or inactive rows, and a third deletes every visible active row along with the
' drawing object whose handle is stored in its column 0. Column 1 serves as the row's active flag
' in all three row commands. On load the form colours its controls by the style number in
' Первоначальная.STILLEPRPO and then fires two other commands, while the move handlers hold the
' shared koff field at 1 until they finish.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Management
Imports iTextSharp.text.pdf
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging

Imports System.Threading



Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Delete and Ctrl+V act only on selected cells in set columns; any exception is swallowed, so
    ''' cells handled before the failing one in the loop stay changed.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                For K As Integer = 0 To DataGridView1.SelectedCells.Count - 1
                    ' Delete clears only columns 2 and 13; other selected cells keep their values.
                    If DataGridView1.SelectedCells(K).ColumnIndex = 2 Or DataGridView1.SelectedCells(K).ColumnIndex = 13 Then

                        DataGridView1.SelectedCells(K).Value = ""
                    End If
                Next
            End If
            ' Paste writes the whole clipboard text into every selected column-2 cell, so one
            ' copied value pasted over a multi-cell selection fills them all alike.
            If e.KeyCode = Keys.V And e.Control Then
                For K As Integer = 0 To DataGridView1.SelectedCells.Count - 1

                    If DataGridView1.SelectedCells(K).ColumnIndex = 2 Then
                        ' A yellow background on column 1 of the row blocks the paste; the Delete
                        ' branch above has no such check, so those cells can still be cleared.
                        If DataGridView1.Item(1, DataGridView1.SelectedCells(K).RowIndex).Style.BackColor <> Color.Yellow Then
                            DataGridView1.SelectedCells(K).Value = Clipboard.GetText()
                        End If
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the drop-down as soon as the pointer rests on the button, so no click is needed; the
    ''' next handlers follow the same pattern.
    ''' </summary>
    Private Sub ToolStripSplitButton1_MouseHover(sender As System.Object, e As System.EventArgs) Handles ToolStripSplitButton1.MouseHover
        Try
            ToolStripSplitButton1.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripSplitButton2_MouseHover(sender As System.Object, e As System.EventArgs) Handles ToolStripSplitButton2.MouseHover
        Try
            ToolStripSplitButton2.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripSplitButton4_MouseHover(sender As System.Object, e As System.EventArgs) Handles ToolStripSplitButton4.MouseHover
        Try
            ToolStripSplitButton4.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripSplitButton5_MouseHover(sender As System.Object, e As System.EventArgs) Handles ToolStripSplitButton5.MouseHover
        Try
            ToolStripSplitButton5.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton12_MouseHover(sender As System.Object, e As System.EventArgs) Handles ToolStripButton12.MouseHover
        Try
            ToolStripButton12.ShowDropDown()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Picks a colour scheme from Первоначальная.STILLEPRPO: 1 gives white and grey, 2 gives maroon
    ''' and misty rose, and 0 or any other value leaves the designer colours in place.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            If Первоначальная.STILLEPRPO = 0 Then
            End If

            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = SystemColors.Control
                Me.ToolStrip1.BackColor = Color.FromArgb(255, 255, 255)

                Me.ToolStrip2.BackColor = Color.FromArgb(255, 255, 255)
                Me.ToolStrip3.BackColor = Color.FromArgb(255, 255, 255)

                Me.Panel1.BackColor = Color.FromArgb(255, 255, 255)
                Me.Panel2.BackColor = SystemColors.Control
                Me.GroupBox1.BackColor = Color.FromArgb(255, 255, 255)
                Me.GroupBox2.BackColor = Color.FromArgb(255, 255, 255)

                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Gray
                ToolStripMenuItem16.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripMenuItem17.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem18.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem20.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem23.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem25.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem27.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem29.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem31.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem43.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem47.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem49.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem51.BackColor = Color.FromArgb(224, 224, 224)

                ToolStripTextBox1.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripTextBox8.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripTextBox9.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripTextBox7.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripTextBox10.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripMenuItem38.BackColor = Color.Gray


                Me.ToolStripSplitButton5.BackColor = Color.FromArgb(255, 255, 255)
                Me.ToolStripSplitButton4.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripButton6.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton3.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton4.BackColor = Color.FromArgb(224, 224, 224)

                ToolStripButton5.BackColor = Color.Gray

                ToolStripButton20.BackColor = Color.Gray
                ToolStripButton18.BackColor = Color.Gray

                ToolStripMenuItem2.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripMenuItem40.BackColor = Color.FromArgb(255, 255, 255)

                Me.DataGridView1.RowsDefaultCellStyle.SelectionBackColor = Color.FromArgb(255, 255, 255)
                Me.DataGridView1.RowsDefaultCellStyle.BackColor = Color.White
                Me.DataGridView1.DefaultCellStyle.SelectionBackColor = Color.FromArgb(255, 255, 255)
                Me.DataGridView1.RowHeadersDefaultCellStyle.BackColor = Color.Gray
                Me.DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(255, 255, 255)


                ContextMenuStrip2.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem3.BackColor = Color.FromArgb(255, 255, 255)
                ContextMenuStrip3.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem4.BackColor = Color.FromArgb(255, 255, 255)
                ContextMenuStrip4.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem5.BackColor = Color.FromArgb(255, 255, 255)
                ContextMenuStrip5.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem6.BackColor = Color.FromArgb(255, 255, 255)
                ContextMenuStrip6.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem7.BackColor = Color.FromArgb(255, 255, 255)
                ContextMenuStrip8.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem9.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripMenuItem54.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripMenuItem10.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem57.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip10.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem11.BackColor = Color.FromArgb(255, 255, 255)

                ToolStripMenuItem53.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripMenuItem14.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripMenuItem33.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem34.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripMenuItem35.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripMenuItem36.BackColor = Color.FromArgb(255, 255, 255)
                ToolStripMenuItem37.BackColor = Color.FromArgb(224, 224, 224)
                ContextMenuStrip9.BackColor = Color.FromArgb(224, 224, 224)

                ' Sends message 1040 to the native progress bar window with wParam 3; the maroon
                ' scheme sends the same message with 2, so the bar's appearance follows the chosen
                ' scheme.
                SendMessage(ToolStripProgressBar1.ProgressBar.Handle, 1040, 3, 0)

            End If

            If Первоначальная.STILLEPRPO = 2 Then
                Me.BackColor = SystemColors.Control


                Me.ToolStrip1.BackColor = Color.Maroon
                Me.ToolStrip2.BackColor = Color.Maroon
                Me.ToolStrip3.BackColor = Color.Maroon

                Me.Panel1.BackColor = Color.Maroon
                Me.Panel2.BackColor = SystemColors.Control
                Me.GroupBox1.BackColor = Color.Maroon
                Me.GroupBox2.BackColor = Color.Maroon
                DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
                ToolStripMenuItem16.BackColor = Color.Maroon
                ToolStripMenuItem17.BackColor = Color.MistyRose
                ToolStripMenuItem18.BackColor = Color.MistyRose
                ToolStripMenuItem20.BackColor = Color.MistyRose
                ToolStripMenuItem23.BackColor = Color.MistyRose
                ToolStripMenuItem25.BackColor = Color.MistyRose
                ToolStripMenuItem27.BackColor = Color.MistyRose
                ToolStripMenuItem29.BackColor = Color.MistyRose
                ToolStripMenuItem31.BackColor = Color.MistyRose
                ToolStripMenuItem43.BackColor = Color.MistyRose
                ToolStripMenuItem47.BackColor = Color.MistyRose
                ToolStripMenuItem49.BackColor = Color.MistyRose
                ToolStripMenuItem51.BackColor = Color.MistyRose

                ToolStripTextBox1.BackColor = Color.Maroon
                ToolStripTextBox8.BackColor = Color.Maroon
                ToolStripTextBox9.BackColor = Color.Maroon
                ToolStripTextBox7.BackColor = Color.Maroon
                ToolStripTextBox10.BackColor = Color.Maroon
                ToolStripMenuItem38.BackColor = Color.Maroon


                Me.ToolStripSplitButton5.BackColor = Color.Maroon
                Me.ToolStripSplitButton4.BackColor = Color.Maroon
                ToolStripButton6.BackColor = Color.Red
                ToolStripButton3.BackColor = Color.Red
                ToolStripButton4.BackColor = Color.Red

                ToolStripMenuItem2.BackColor = Color.Maroon
                ToolStripMenuItem40.BackColor = Color.Maroon

                Me.DataGridView1.RowsDefaultCellStyle.SelectionBackColor = Color.Maroon
                Me.DataGridView1.RowsDefaultCellStyle.BackColor = Color.White
                Me.DataGridView1.DefaultCellStyle.SelectionBackColor = Color.Maroon
                Me.DataGridView1.RowHeadersDefaultCellStyle.BackColor = Color.Maroon
                Me.DataGridView1.RowHeadersDefaultCellStyle.SelectionBackColor = Color.Maroon


                ContextMenuStrip2.BackColor = Color.MistyRose
                ToolStripMenuItem3.BackColor = Color.Maroon
                ContextMenuStrip3.BackColor = Color.MistyRose
                ToolStripMenuItem4.BackColor = Color.Maroon
                ContextMenuStrip4.BackColor = Color.MistyRose
                ToolStripMenuItem5.BackColor = Color.Maroon
                ContextMenuStrip5.BackColor = Color.MistyRose
                ToolStripMenuItem6.BackColor = Color.Maroon
                ContextMenuStrip6.BackColor = Color.MistyRose
                ToolStripMenuItem7.BackColor = Color.Maroon
                ContextMenuStrip8.BackColor = Color.MistyRose
                ToolStripMenuItem9.BackColor = Color.Maroon
                ToolStripMenuItem54.BackColor = Color.Maroon

                ToolStripMenuItem10.BackColor = Color.MistyRose
                ToolStripMenuItem57.BackColor = Color.MistyRose
                ContextMenuStrip10.BackColor = Color.MistyRose

                ToolStripMenuItem11.BackColor = Color.Maroon
                ToolStripMenuItem53.BackColor = Color.Maroon
                ToolStripMenuItem14.BackColor = Color.Maroon
                ToolStripMenuItem33.BackColor = Color.MistyRose
                ToolStripMenuItem34.BackColor = Color.Maroon
                ToolStripMenuItem35.BackColor = Color.MistyRose
                ToolStripMenuItem36.BackColor = Color.Maroon
                ToolStripMenuItem37.BackColor = Color.MistyRose


                SendMessage(ToolStripProgressBar1.ProgressBar.Handle, 1040, 2, 0)

            End If

        Catch ex As Exception

        End Try

        ' Kept in its own Try so the startup actions still run when styling throws; PerformClick
        ' runs the two Click handlers as if the user had pressed them, in this order.
        Try
            ToolStripLabel1.Text = ""
            ToolStripButton16.PerformClick()
            ToolStripMenuItem55.PerformClick()
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ToolStripButton9_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton9.Click
        ' koff stays 1 for the whole move and is reset only after label 1, which every exit path
        ' reaches, including the empty-table message.
        koff = 1
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception
        End Try

        With DataGridView1
            Try
                Dim Count As Integer = .Rows.Count
                ' Uses the first selected cell's row and column; with nothing selected this
                ' throws, and the Catch ends the move with nothing changed.
                Dim RowIndex = .SelectedCells(0).OwningRow.Index
                Dim i As Integer = 1
                ' The last row has nowhere to go down to.
                If RowIndex = Count - 1 Then GoTo 1
                Dim ColumnIndex = .SelectedCells(0).OwningColumn.Index
                Dim row As DataGridViewRow = .Rows(RowIndex)
                ' Hidden rows and rows whose column 1 is False are skipped, so the row only trades
                ' places with a visible active neighbour. If the scan passes the last row,
                ' nothing moves.
                Do While .Rows(RowIndex + i).Visible = False Or .Rows(RowIndex + i).Cells(1).Value = False
                    i += 1
                    If RowIndex + i = Count Then GoTo 1
                Loop
                ' Example: Count 10, row 3 selected, rows 4 and 5 hidden, row 6 active: i ends at
                ' 3; after Remove old row 6 sits at index 5, so Insert at 6 puts the moved row
                ' just after it, past the skipped rows.
                .Rows.Remove(row)
                .Rows.Insert(RowIndex + i, row)
                .ClearSelection()
                ' Re-selects the same column in the moved row, so the next click moves the same
                ' row again.
                .Rows(RowIndex + i).Cells(ColumnIndex).Selected = True
                .CurrentCell = .Rows(RowIndex + i).Cells(ColumnIndex)
            Catch
            End Try

        End With
1:
        ' The pause keeps koff at 1 briefly after the grid changes before clearing it.
        System.Threading.Thread.Sleep(100)
        koff = 0
    End Sub

    Private Sub ToolStripButton10_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton10.Click
        koff = 1
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception
        End Try

        With DataGridView1
            Try
                Dim Count As Integer = .Rows.Count
                Dim RowIndex = .SelectedCells(0).OwningRow.Index
                Dim i As Integer = 1
                ' The first row has nowhere to go up to.
                If RowIndex = 0 Then GoTo 1
                Dim ColumnIndex = .SelectedCells(0).OwningColumn.Index
                Dim row As DataGridViewRow = .Rows(RowIndex)

                ' Same skip rule going up. If the scan passes row 0, nothing moves.
                Do While .Rows(RowIndex - i).Visible = False Or .Rows(RowIndex - i).Cells(1).Value = False
                    i += 1
                    If RowIndex - i = -1 Then GoTo 1
                Loop

                ' Rows above RowIndex keep their indices after Remove, so Insert at RowIndex - i
                ' lands just before the found neighbour. Example: row 5 selected, rows 4 and 3
                ' inactive, row 2 active: i ends at 3 and the row moves to index 2, ahead of old
                ' row 2.
                .Rows.Remove(row)
                .Rows.Insert(RowIndex - i, row)
                .ClearSelection()

                .Rows(RowIndex - i).Cells(ColumnIndex).Selected = True
                .CurrentCell = .Rows(RowIndex - i).Cells(ColumnIndex)

            Catch
            End Try

        End With
1:
        System.Threading.Thread.Sleep(100)
        koff = 0
    End Sub

    ''' <summary>
    ''' Deletes, after confirmation, every visible active row together with its drawing object, then
    ''' refreshes AutoCAD.
    ''' </summary>
    Private Sub ToolStripButton11_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton11.Click
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch
        End Try

        Dim oRE_FP As Integer = 0
        ' oRE_FP starts at 0; if the call leaves it at 1, the command stops before anything is
        ' touched.
        Form1.FunCADminus(oRE_FP, AcadApp)
        If oRE_FP = 1 Then
            Exit Sub
        End If

        Try
            Dim objAcadEntity As Object = Nothing
            ' Room for every row of the table, and never fewer than 1001.
            Dim ARRAYMM(System.Math.Max(1000, DataGridView1.Rows.Count)) As Object
            Try
                ' Clears the first 1001 slots, which always exist because the array's upper bound
                ' is at least 1000.
                For iii As Integer = 0 To 1000 : ARRAYMM(iii) = Nothing : Next
            Catch ex As Exception
            End Try
            Dim COUNT As Integer = 0


            Try
                ' Activdoc must still be an open drawing; if activating it fails the user is told
                ' and nothing is deleted.
                Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD или закрыт загруженный файл!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try

            Dim Message As String = "Вы уверены, что хотите УДАЛИТЬ активные опоры???"

            Dim Buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel

            Dim Caption As String = "Сообщение"

            Dim Result As MsgBoxResult

            Result = MsgBox(Message, Buttons + MsgBoxStyle.Question + TopMostMsg, Caption)

            ' With Yes/No/Cancel buttons only Yes lets the deletion go on.
            If Result = MsgBoxResult.No Or Result = MsgBoxResult.Cancel Or Result = MsgBoxResult.Abort Or Result = MsgBoxResult.Ignore Then Exit Sub

            DataGridView1.ClearSelection()

            For i = 0 To DataGridView1.Rows.Count - 1

                ' Active means column 1 is True and the row is visible, the same rows the move
                ' buttons stop at.
                If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then

                    Try
                        ' Column 0 holds the object's handle; if the lookup or Delete fails, the
                        ' row is still collected and later removed from the grid.
                        objAcadEntity = Activdoc.HandleToObject(DataGridView1.Item(0, i).Value)
                        objAcadEntity.Delete()

                    Catch ex As Exception
                    End Try
                    ' Rows are only collected here and removed afterwards, since removing inside
                    ' this index loop would shift later rows down and skip some of them.
                    ARRAYMM(COUNT) = DataGridView1.Rows(i)
                    COUNT = COUNT + 1
                End If

            Next

            For i = 0 To COUNT - 1
                ' Removal goes by row object rather than index, so the shifting indices during
                ' this loop do not matter.
                DataGridView1.Rows.Remove(ARRAYMM(i))
            Next
            Try
                ' rng.Next with equal bounds returns that bound, so the toast always gets 2000 and
                ' a height of 100.
                Dim hook As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                hook.Height = rng.Next(100, 100)
                hook.Show()
            Catch ex As Exception
            End Try


            ' Redraws AutoCAD so the deleted objects vanish from the view.
            AcadApp.Update()
        Catch
        End Try

    End Sub


    ''' <summary>
    ''' Shows Form5 through F2 with its own message loop on the calling thread; Application.Run
    ''' returns when that form closes, and Finally disposes F2 even if Run throws.
    ''' </summary>
    Sub Task_A()
        Try
            F2 = Form5
            System.Windows.Forms.Application.Run(F2)
        Catch
        Finally
            F2.Dispose()
        End Try
    End Sub


End Class
