' Runs the editor's grid commands on DataGridView1: a refresh command that checks the running CAD
' application, then calls OBNOVLENIEVSE for each ticked visible row, and four commands that tick
' or untick rows and restyle them. Column 1 holds the tick box that marks a row for refresh, and
' the text in column 6 decides each ticked row's colours and which of its cells become editable.
' Cells with a yellow background keep their colour through every restyle. The handlers set koff to
' 1 while they write column 1, and the refresh keeps it at 1 for its whole run. The refresh also
' starts Task_A on a background thread and uses F2.Visible as its signal to continue or stop.
Imports System.Runtime.InteropServices
Imports System.Security

Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Threading
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every exit below jumps to Finish, so the thread abort, progress-bar reset and koff reset run
    ''' after a rejected precondition, a cancel or a normal finish alike.
    ''' </summary>
    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        Dim temp As Integer = 0
        Dim temp3 As Integer = 0
        Dim refreshStopped As Boolean = False
        ' koff stays 1 for the whole command and is returned to 0 only at Finish.
        koff = 1

        Try
            ' An empty grid means no file is loaded. The exception handler only guards the check
            ' itself, so a failure here lets the command continue.
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", 16 + vbSystemModal, "Ошибка")
                GoTo Finish
                '----------------------------
            End If
        Catch ex As Exception

        End Try

        ' Only the AutoCAD path checks whether the application is busy. NanoCAD is just attached
        ' to.
        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                AcadApp.Visible = True
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD!!!", 16 + vbSystemModal, "Ошибка")
                GoTo Finish
                '--------------------
            End Try

            Try
                ' IsQuiescent is False while AutoCAD is running a command, and the refresh refuses
                ' to start then. A failure in this check is ignored and the refresh proceeds.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", 16 + vbSystemModal, "Ошибка")
                    GoTo Finish
                    '---------------------------
                End If
            Catch ex As Exception

            End Try


        End If

        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
            Catch ex As Exception
                MsgBox("Не запущен NanoCAD!!!", 16 + vbSystemModal, "Ошибка")
                GoTo Finish
                '--------------------
            End Try
        End If

        ' Activating Activdoc fails when the drawing has been closed. The message then takes the
        ' file name from the form caption by stripping its prefix.
        Try
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " + Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", 16 + vbSystemModal, "Ошибка")
            GoTo Finish
        End Try

        Dim text0 As String = "Вы уверены, что хотите" & Chr(13) & "обновить таблицу???"
        Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim title As String = "Сообщение"
        Dim response As MsgBoxResult
        ' 32 adds the question icon to a Yes/No/Cancel box, and only Yes lets the refresh go on.
        response = MsgBox(text0, style + 32 + TopMostMsg, title)
        If response = vbNo Or response = vbCancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
            GoTo Finish
            '-------------------------
        End If

        Try
            ' temp counts the rows that are both ticked and visible, which are the only rows the
            ' main loop processes. That makes it the progress bar's maximum. For example, 3 such
            ' rows give Maximum 3, and there are three PerformStep calls.
            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                    temp += 1
                End If
            Next
        Catch ex As Exception

        End Try

        ToolStripProgressBar1.Visible = True
        ToolStripProgressBar1.Minimum = 0
        ToolStripProgressBar1.Maximum = temp
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Step = 1

        ' F2 is cleared before Task_A starts, so the wait loop below can only exit once F2 has
        ' been assigned again and reports Visible.
        F2 = Nothing

        ' Task_A runs on a background STA thread. Being a background thread, it cannot keep the
        ' process alive, and it is aborted at Finish.
        trd = New Thread(AddressOf Task_A)
        trd.IsBackground = True
        trd.SetApartmentState(ApartmentState.STA)
        trd.Start()

        Try
            ' This busy-wait polls F2.Visible up to 10,000,001 times. While F2 is still Nothing,
            ' each access throws, and the swallowed exception keeps the loop going. If the limit
            ' is reached, the refresh proceeds anyway.
            For w = 0 To 10000000
                Try
                    If F2.Visible = True Then
                        Exit For
                        '--------------------
                    End If
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try

        Try
            For i = 0 To DataGridView1.Rows.Count - 1
                Try
                    ' Once F2 reports not visible, the refresh stops, shows a cancellation toast
                    ' and skips to Cleanup. If reading F2 throws, the row is processed as if not
                    ' cancelled.
                    If F2.Visible = False Then
                        Try
                            ' Next(2000, 2000) with equal bounds always returns 2000, so the toast
                            ' duration and height are fixed values.
                            Dim toast__ As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {.Height = rng.Next(100, 100)}
                            toast__.Show()
                        Catch ex As Exception

                        End Try

                        refreshStopped = True
                        GoTo Cleanup
                        '-----------
                    End If
                Catch ex As Exception

                End Try

                ' These are the same row conditions used for temp, so the progress bar advances
                ' once for each row counted earlier.
                If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then

                    ToolStripProgressBar1.PerformStep()

                    If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                        Try
                            ' AutoCAD's busy state is checked again before every row, because a
                            ' command started mid-refresh stops the run. Rows already handled
                            ' remain processed, and Cleanup still runs.
                            If AcadApp.GetAcadState.IsQuiescent = False Then
                                MsgBox("AutoCAD занят!!!", 16 + vbSystemModal, "Ошибка")
                                refreshStopped = True
                                GoTo Cleanup
                                '------------------------------
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                    Dim temp2 As Integer = 0

                    ' temp2 starts at 0 for each row, and temp3 adds up its value after each call.
                    ' The final message reports that total as the number of supports removed from
                    ' the file.
                    OBNOVLENIEVSE(i, temp2)

                    temp3 += temp2

                End If

            Next
        Catch ex As Exception

        End Try

Cleanup:
        Try
            ' Cleanup runs after both normal completion and cancellation. It deletes ticked
            ' visible rows whose first cell has a black background.
            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows(i).Visible = True Then
                    If DataGridView1.Item(0, i).Style.BackColor = Color.Black Then
                        DataGridView1.Rows.Remove(DataGridView1.Rows(i))
                        ' After a removal, the next row shifts into index i, so i is stepped back
                        ' to examine that row too. The loop's upper bound was fixed when the loop
                        ' began.
                        i -= 1
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

        ' A cancelled or busy-stopped refresh skips the success report but keeps Cleanup's row
        ' removals.
        If refreshStopped Then GoTo Finish

        Try
            ' A zero total gets only a short toast. Otherwise a modal information box (64) shows
            ' how many supports were removed.
            If temp3 = 0 Then
                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception

                End Try

            Else
                MsgBox("Команда выполнена УСПЕШНО!!!" & Chr(13) & "(Из файла было удалено опор -" & temp3 & "шт.)", 0 + vbSystemModal + 64, "Сообщение")
            End If
        Catch ex As Exception

        End Try

Finish:
        Try
            ' Aborting the thread ends Task_A if it is still running. The catch covers a thread
            ' that has already stopped.
            trd.Abort()
        Catch ex As Exception

        End Try
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0

        koff = 0
    End Sub

    ''' <summary>
    ''' Clicking the button part of the split button opens its drop-down, the same as clicking the
    ''' arrow.
    ''' </summary>
    Private Sub ToolStripSplitButton2_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton2.ButtonClick
        Try
            ToolStripSplitButton2.ShowDropDown()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Ticks every visible row. Each row's non-yellow cells get colours based on its column 6 type,
    ''' and the column set for that type is made editable.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        Try
            For i = 0 To DataGridView1.RowCount - 1
                If DataGridView1.Rows(i).Visible = True Then
                    Dim rw As DataGridViewRow = DataGridView1.Rows(i)
                    ' koff is raised only around the programmatic write to the tick box, not
                    ' around the restyling that follows.
                    koff = 1
                    DataGridView1(1, rw.Index).Value = True
                    koff = 0

                    For k = 0 To DataGridView1.Columns.Count - 1
                        ' Yellow-backed cells keep their colours, but the editability rules below
                        ' still apply to them.
                        If DataGridView1(k, rw.Index).Style.BackColor <> Color.Yellow Then
                            ' A row whose column 6 text matches none of the listed types keeps its
                            ' current colours. It also gets no cells unlocked.
                            If DataGridView1(6, rw.Index).Value = "Закрытый переход" Then
                                DataGridView1(k, rw.Index).Style.BackColor = Color.Blue
                                DataGridView1(k, rw.Index).Style.ForeColor = Color.White
                            End If

                            If DataGridView1(6, rw.Index).Value = "Муфта" Then
                                DataGridView1(k, rw.Index).Style.BackColor = Color.Red
                                DataGridView1(k, rw.Index).Style.ForeColor = Color.White
                            End If

                            If DataGridView1(6, rw.Index).Value = "Кабельная линия" Then
                                DataGridView1(k, rw.Index).Style.BackColor = Color.FromArgb(255, 192, 192)
                                DataGridView1(k, rw.Index).Style.ForeColor = Color.Black
                            End If

                            ' The three pipe types share one colour scheme. Column 3 gets white
                            ' text on the light background.
                            If DataGridView1(6, rw.Index).Value = "Трубный блок" Or DataGridView1(6, rw.Index).Value = "Труба под дорогой" Or DataGridView1(6, rw.Index).Value = "Труба с футляром" Then
                                DataGridView1(k, rw.Index).Style.BackColor = Color.FromArgb(192, 255, 255)
                                If k = 3 Then
                                    DataGridView1(k, rw.Index).Style.ForeColor = Color.White
                                Else
                                    DataGridView1(k, rw.Index).Style.ForeColor = Color.Black
                                End If

                            End If

                        End If


                        ' Cells are only ever set editable here, never locked. Columns outside a
                        ' type's list keep whatever ReadOnly state they had, such as the lock set
                        ' when the row was unticked.
                        If DataGridView1(6, rw.Index).Value = "Закрытый переход" Then
                            If k = 2 Or k = 3 Or k = 4 Or k = 5 Or k = 7 Or k = 9 Or k = 10 Or k = 11 Or k = 14 Or k = 16 Or k = 19 Then
                                DataGridView1(k, rw.Index).ReadOnly = False
                            End If
                        End If

                        If DataGridView1(6, rw.Index).Value = "Муфта" Then
                            If k = 2 Or k = 3 Or k = 4 Or k = 5 Or k = 7 Or k = 9 Or k = 10 Or k = 11 Or k = 14 Or k = 15 Or k = 16 Or k = 19 Then
                                DataGridView1(k, rw.Index).ReadOnly = False
                            End If
                        End If

                        If DataGridView1(6, rw.Index).Value = "Кабельная линия" Then
                            If k = 2 Or k = 3 Or k = 4 Or k = 5 Or k = 7 Or k = 9 Or k = 10 Or k = 11 Or k = 16 Or k = 19 Then
                                DataGridView1(k, rw.Index).ReadOnly = False
                            End If
                        End If


                        ' The pipe types unlock fewer columns than the others, leaving columns 2,
                        ' 3, 10 and 11 as they were.
                        If DataGridView1(6, rw.Index).Value = "Трубный блок" Or DataGridView1(6, rw.Index).Value = "Труба под дорогой" Or DataGridView1(6, rw.Index).Value = "Труба с футляром" Then
                            If k = 4 Or k = 5 Or k = 7 Or k = 9 Or k = 14 Or k = 16 Or k = 19 Then
                                DataGridView1(k, rw.Index).ReadOnly = False
                            End If

                        End If
                    Next
                End If
            Next

            ' Clearing the current cell moves focus off the grid's selection, so the new cell
            ' colours are visible.
            DataGridView1.CurrentCell = Nothing

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unticks every visible row and paints its non-yellow cells green with white text.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        Try
            For i = 0 To DataGridView1.RowCount - 1
                If DataGridView1.Rows(i).Visible = True Then
                    Dim rw As DataGridViewRow = DataGridView1.Rows(i)
                    koff = 1
                    DataGridView1(1, rw.Index).Value = False
                    koff = 0

                    For k = 0 To DataGridView1.Columns.Count - 1
                        If DataGridView1(k, rw.Index).Style.BackColor <> Color.Yellow Then
                            DataGridView1(k, rw.Index).Style.BackColor = Color.Green
                            DataGridView1(k, rw.Index).Style.ForeColor = Color.White
                        End If

                        ' Every cell except column 1 is locked, so an unticked row can still be
                        ' ticked again from the grid.
                        If k <> 1 Then
                            DataGridView1(k, rw.Index).ReadOnly = True
                        End If
                    Next
                End If
            Next

            DataGridView1.CurrentCell = Nothing

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Applies the same tick, colour and unlock rules as the all-rows command, but only to rows
    ''' that contain a selected cell.
    ''' </summary>
    Private Sub ToolStripMenuItem33_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem33.Click
        Try
            ' The loop walks selected cells, not rows, so a row with several selected cells is
            ' processed once per cell. Each pass writes the same values.
            For i = 0 To DataGridView1.SelectedCells.Count - 1
                Dim rw As DataGridViewRow = DataGridView1.Rows(DataGridView1.SelectedCells(i).RowIndex)
                koff = 1
                DataGridView1(1, rw.Index).Value = True
                koff = 0

                For k = 0 To DataGridView1.Columns.Count - 1
                    If DataGridView1(k, rw.Index).Style.BackColor <> Color.Yellow Then
                        If DataGridView1(6, rw.Index).Value = "Закрытый переход" Then
                            DataGridView1(k, rw.Index).Style.BackColor = Color.Blue
                            DataGridView1(k, rw.Index).Style.ForeColor = Color.White
                        End If

                        If DataGridView1(6, rw.Index).Value = "Муфта" Then
                            DataGridView1(k, rw.Index).Style.BackColor = Color.Red
                            DataGridView1(k, rw.Index).Style.ForeColor = Color.White
                        End If

                        If DataGridView1(6, rw.Index).Value = "Кабельная линия" Then
                            DataGridView1(k, rw.Index).Style.BackColor = Color.FromArgb(255, 192, 192)
                            DataGridView1(k, rw.Index).Style.ForeColor = Color.Black
                        End If

                        If DataGridView1(6, rw.Index).Value = "Трубный блок" Or DataGridView1(6, rw.Index).Value = "Труба под дорогой" Or DataGridView1(6, rw.Index).Value = "Труба с футляром" Then
                            DataGridView1(k, rw.Index).Style.BackColor = Color.FromArgb(192, 255, 255)
                            If k = 3 Then
                                DataGridView1(k, rw.Index).Style.ForeColor = Color.White
                            Else
                                DataGridView1(k, rw.Index).Style.ForeColor = Color.Black
                            End If

                        End If

                    End If


                    If DataGridView1(6, rw.Index).Value = "Закрытый переход" Then
                        If k = 2 Or k = 3 Or k = 4 Or k = 5 Or k = 7 Or k = 9 Or k = 10 Or k = 11 Or k = 14 Or k = 16 Or k = 19 Then
                            DataGridView1(k, rw.Index).ReadOnly = False
                        End If
                    End If

                    If DataGridView1(6, rw.Index).Value = "Муфта" Then
                        If k = 2 Or k = 3 Or k = 4 Or k = 5 Or k = 7 Or k = 9 Or k = 10 Or k = 11 Or k = 14 Or k = 15 Or k = 16 Or k = 19 Then
                            DataGridView1(k, rw.Index).ReadOnly = False
                        End If
                    End If

                    If DataGridView1(6, rw.Index).Value = "Кабельная линия" Then
                        If k = 2 Or k = 3 Or k = 4 Or k = 5 Or k = 7 Or k = 9 Or k = 10 Or k = 11 Or k = 16 Or k = 19 Then
                            DataGridView1(k, rw.Index).ReadOnly = False
                        End If
                    End If


                    If DataGridView1(6, rw.Index).Value = "Трубный блок" Or DataGridView1(6, rw.Index).Value = "Труба под дорогой" Or DataGridView1(6, rw.Index).Value = "Труба с футляром" Then
                        If k = 4 Or k = 5 Or k = 7 Or k = 9 Or k = 14 Or k = 16 Or k = 19 Then
                            DataGridView1(k, rw.Index).ReadOnly = False
                        End If

                    End If
                Next
            Next

            DataGridView1.CurrentCell = Nothing

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the untick, green colouring and lock rules to rows that contain a selected cell,
    ''' leaving column 1 editable.
    ''' </summary>
    Private Sub ToolStripMenuItem34_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem34.Click
        Try
            ' As with ticking, a row is reprocessed for each of its selected cells, with the same
            ' result each time.
            For i = 0 To DataGridView1.SelectedCells.Count - 1
                Dim rw As DataGridViewRow = DataGridView1.Rows(DataGridView1.SelectedCells(i).RowIndex)
                koff = 1
                DataGridView1(1, rw.Index).Value = False
                koff = 0

                For k = 0 To DataGridView1.Columns.Count - 1
                    If DataGridView1(k, rw.Index).Style.BackColor <> Color.Yellow Then
                        DataGridView1(k, rw.Index).Style.BackColor = Color.Green
                        DataGridView1(k, rw.Index).Style.ForeColor = Color.White
                    End If

                    If k <> 1 Then
                        DataGridView1(k, rw.Index).ReadOnly = True
                    End If
                Next
            Next

            DataGridView1.CurrentCell = Nothing

        Catch ex As Exception

        End Try
    End Sub



End Class
