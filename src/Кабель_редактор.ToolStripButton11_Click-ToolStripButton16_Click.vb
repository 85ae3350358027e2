' Event handlers for a cable editor form that work on DataGridView1, whose rows stand for drawing
' objects: column 0 holds an object handle, column 1 a True/False mark, column 3 a point-number
' text and column 6 a type string. Deleting marked rows removes the drawing objects through the
' active CAD document, then the rows. Two buttons move the selected row down or up past hidden or
' unmarked rows, and a menu item reorders rows by the numbers parsed from column 3 using that same
' one-step move. The move and sort handlers set koff to 1 while they run and reset it to 0 at the
' end, and each handler first refuses an empty grid.
Imports System.Windows.Forms
Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Deletes each visible row whose column 1 is True, together with the drawing object whose
    ''' handle is in column 0. The checks run in order (grid not empty, CAD application running and,
    ''' for AutoCAD, idle, document reachable, user confirms), and a failed check shows a message
    ''' and exits.
    ''' </summary>
    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        ' The running AutoCAD instance is fetched through COM by progIDstr; GetActiveObject throws
        ' when none is registered, and the Catch turns that into a message. IsQuiescent False
        ' means AutoCAD is inside a command, so deletion stops.
        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        ' NanoCAD gets only the running-instance check, with no visibility or busy test.
        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(Кабель_основная.progIDstr)
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
        End If
        Try
            Dim L4o As Object = Nothing
            ' Room for every row of the table, and never fewer than 1001.
            Dim Linemass(Math.Max(1000, DataGridView1.Rows.Count)) As Object

            ' Index 1000 always exists because the array upper bound is at least 1000.
            Try
                For i As Integer = 0 To 1000
                    Linemass(i) = Nothing
                Next
            Catch ex As Exception
            End Try
            Dim Linecount As Integer
            Linecount = 0

            ' Activate throws when Activdoc no longer refers to an open document, which is
            ' reported to the user.
            Try
                Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD или закрыт загруженный файл!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try

            Dim Question33 As String = "Вы уверены, что хотите УДАЛИТЬ выбранные элементы трассы???"
            Dim Buttons33 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim Caption33 As String = "Сообщение"
            Dim Response33 As MsgBoxResult = MsgBox(Question33, Buttons33 + MsgBoxStyle.Question + Кабель_редактор.TopMostMsg, Caption33)
            ' Only Yes lets the deletion go ahead.
            If Response33 = MsgBoxResult.No Or Response33 = MsgBoxResult.Cancel Or Response33 = MsgBoxResult.Abort Or Response33 = MsgBoxResult.Ignore Then
                Exit Sub
            End If

            DataGridView1.ClearSelection()
            For n As Integer = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Item(1, n).Value = True And DataGridView1.Rows(n).Visible = True Then

                    ' If the handle no longer resolves or Delete fails, the error is ignored and
                    ' the row is still queued for removal.
                    Try
                        L4o = Activdoc.HandleToObject(DataGridView1.Item(0, n).Value)
                        L4o.Delete()
                    Catch ex As Exception
                    End Try


                    ' Rows are collected here and removed in a second loop, because removing them
                    ' inside this index loop would shift later rows and skip some.
                    Linemass(Linecount) = DataGridView1.Rows(n)
                    Linecount = Linecount + 1

                End If

            Next

            For n As Integer = 0 To Linecount - 1
                DataGridView1.Rows.Remove(Linemass(n))
            Next

            Try
                ' rng.Next(2000, 2000) returns 2000 because equal bounds give the lower bound, so
                ' the toast gets 2000 and a height of 100.
                Dim frm As New ToastForm(rng.Next(2000, 2000), "Элемент трассы удален!!!")
                frm.Height = rng.Next(100, 100)
                frm.Show()
            Catch ex As Exception
            End Try


            ' Brings the CAD main window to the front; GetProcessesByName(...)(0) throws when no
            ' such process exists, and that error is ignored.
            Try
                Dim mProc As New System.Diagnostics.Process
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then mProc = System.Diagnostics.Process.GetProcessesByName("acad")(0)
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then mProc = System.Diagnostics.Process.GetProcessesByName("nano")(0)
                SetForegroundWindow(mProc.MainWindowHandle)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Moves the row of the first selected cell down to the next row that is visible and has column
    ''' 1 True, keeping the same column selected. Example: selected row 2, row 3 hidden, row 4
    ''' marked gives RowNumAdd 2, and the row is reinserted at index 4, just below the former row 4.
    ''' </summary>
    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        koff = 1
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 101
            End If
        Catch ex As Exception
        End Try

        Dim grid As DataGridView = DataGridView1
        Try
            Dim RowCount As Integer = grid.Rows.Count
            Dim RowNum As Integer = grid.SelectedCells(0).OwningRow.Index
            Dim RowNumAdd As Integer = 1
            ' The last row cannot move down.
            If RowNum = RowCount - 1 Then
                GoTo 101
            End If
            Dim ColNum As Integer = grid.SelectedCells(0).OwningColumn.Index

            Dim row As DataGridViewRow = grid.Rows(RowNum)

            ' After each step, reaching the last index ends the handler without moving anything.
            While grid.Rows(RowNum + RowNumAdd).Visible = False Or grid.Rows(RowNum + RowNumAdd).Cells(1).Value = False
                RowNumAdd = RowNumAdd + 1
                If RowNum + RowNumAdd = RowCount - 1 Then
                    GoTo 101
                End If
            End While

            ' Removing first shifts every lower row up by one, so inserting at the target index
            ' places the row just after the target row.
            grid.Rows.Remove(row)
            grid.Rows.Insert(RowNum + RowNumAdd, row)
            grid.ClearSelection()
            grid.Rows(RowNum + RowNumAdd).Cells(ColNum).Selected = True
            grid.CurrentCell = grid.Rows(RowNum + RowNumAdd).Cells(ColNum)
        Catch
        End Try
101:
        ' Waits 100 ms before koff goes back to 0.
        Thread.Sleep(100)
        koff = 0
    End Sub

    ''' <summary>
    ''' Mirror of the move-down handler. Example: selected row 5, row 4 unmarked, row 3 marked gives
    ''' RowNumAdd 2, and the row is inserted at index 3, just above the former row 3. Rows above are
    ''' not shifted by the removal.
    ''' </summary>
    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        koff = 1
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 101
            End If
        Catch ex As Exception
        End Try

        Dim grid As DataGridView = DataGridView1
        Try
            Dim RowCount As Integer = grid.Rows.Count
            Dim RowNum As Integer = grid.SelectedCells(0).OwningRow.Index
            Dim RowNumAdd As Integer = 1
            ' The first row cannot move up.
            If RowNum = 0 Then
                GoTo 101
            End If
            Dim ColNum As Integer = grid.SelectedCells(0).OwningColumn.Index

            Dim row As DataGridViewRow = grid.Rows(RowNum)

            While grid.Rows(RowNum - RowNumAdd).Visible = False Or grid.Rows(RowNum - RowNumAdd).Cells(1).Value = False
                RowNumAdd = RowNumAdd + 1
                If RowNum - RowNumAdd = 0 Then
                    GoTo 101
                End If
            End While

            grid.Rows.Remove(row)
            grid.Rows.Insert(RowNum - RowNumAdd, row)
            grid.ClearSelection()
            grid.Rows(RowNum - RowNumAdd).Cells(ColNum).Selected = True
            grid.CurrentCell = grid.Rows(RowNum - RowNumAdd).Cells(ColNum)
        Catch
        End Try
101:
        Thread.Sleep(100)
        koff = 0
    End Sub



    ''' <summary>
    ''' Reorders visible rows in two passes. Cable lines, closed crossings and couplings are ordered
    ''' by the numbers in column 3. Pipe rows are then pulled up to sit just after the row with the
    ''' same column 3 text.
    ''' </summary>
    Private Sub ToolStripMenuItem16_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.Click

        koff = 1

        Try
            If DataGridView1.Rows.Count = 0 Then
                    MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 101
            End If
        Catch ex As Exception
        End Try

        ' Rejected when ComboBox1 shows "!Все", unless the combo holds exactly two items.
        If ComboBox1.Text = "!Все" And ComboBox1.Items.Count <> 2 Then
            MsgBox("Не рекомендуется нумеровать все линии в файле!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 101
        End If
        Dim Question22 As String = "Отсортировать по номеру точки???"
        Dim Buttons22 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim Caption22 As String = "Сообщение"
        Dim Response22 As MsgBoxResult = MsgBox(Question22, Buttons22 + MsgBoxStyle.Question + Кабель_редактор.TopMostMsg, Caption22)
        If Response22 = MsgBoxResult.No Or Response22 = MsgBoxResult.Cancel Or Response22 = MsgBoxResult.Abort Or Response22 = MsgBoxResult.Ignore Then
            GoTo 101
        End If


        ' The four checkboxes are set while koff is 0, and koff is raised back to 1 afterwards.
        Try
            koff = 0
            CheckBox2.Checked = True
            CheckBox3.Checked = True
            CheckBox4.Checked = True
            CheckBox5.Checked = True
            koff = 1
        Catch ex As Exception
        End Try

        Dim kk As Integer
        kk = 0
        Try
            'Номерация КЛ(ЗП)
            For n As Integer = 0 To DataGridView1.RowCount - 1
                If DataGridView1.Rows(n).Visible = True And (DataGridView1.Item(6, n).Value = "Кабельная линия" Or DataGridView1.Item(6, n).Value = "Закрытый переход" Or DataGridView1.Item(6, n).Value = "Муфта") Then
                    Dim nomq As String
                    Dim nomw As String
                    nomq = "10000"
                    nomw = "10000"
                    For j As Integer = n To DataGridView1.RowCount - 1
                        If DataGridView1.Rows(j).Visible = True And (DataGridView1.Item(6, j).Value = "Кабельная линия" Or DataGridView1.Item(6, j).Value = "Закрытый переход" Or DataGridView1.Item(6, j).Value = "Муфта") Then
                            Dim tmass2 As String()
                            Dim str3 As String
                            str3 = DataGridView1.Item(3, j).Value
                            ' Each regex match's full text becomes one element. For example "12.3"
                            ' gives {"12","3"}, so str1 is "12" and str2 is "3". A value with no
                            ' digits throws on tmass2(0), which ends both passes through the outer
                            ' Catch.
                            tmass2 = (From M As Object In System.Text.RegularExpressions.Regex.Matches(str3, "[0-9]+(\[0-9]+)?") Select CType(M, System.Text.RegularExpressions.Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                            Dim str1 As String = ""
                            Dim str2 As String = ""
                            If tmass2.Length = 1 Then
                                str1 = tmass2(0)
                            Else
                                str1 = tmass2(0)
                                str2 = tmass2(1)
                            End If
                            ' Candidates are compared by first number, then by second number. A
                            ' value with no second part wins on an equal or smaller first number
                            ' and sets nomw to -1, so no dotted value with the same first number
                            ' can replace it. Example: "5.2", "5", "5.1" picks "5". 10000 is only
                            ' the starting bound for the search.
                            If CType(nomq, Integer) >= CType(str1, Integer) Then
                                If str2 = "" Then
                                    nomq = str1
                                    nomw = "-1"
                                    kk = j
                                Else
                                    If CType(nomq, Integer) > CType(str1, Integer) Then
                                        nomq = str1
                                        nomw = str2
                                        kk = j
                                    Else
                                        If CType(nomw, Integer) > CType(str2, Integer) Then
                                            nomq = str1
                                            nomw = str2
                                            kk = j
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                    Try
                        ' Moves the row at each index from kk down to n+1 up by one qualifying
                        ' step, so the chosen row climbs toward n while the rows in between are
                        ' visible and marked.
                        For m As Integer = kk To n + 1 Step -1
                            If DataGridView1.Rows(m).Visible = True Then
                                DataGridView1.ClearSelection()
                                DataGridView1.CurrentCell = DataGridView1(3, m)
                                DataGridView1(3, m).Selected = True

                                Try
                                    Dim grid As DataGridView = DataGridView1
                                    Dim RowCount As Integer = grid.Rows.Count
                                    Dim RowNum As Integer = grid.SelectedCells(0).OwningRow.Index
                                    Dim RowNumAdd As Integer = 1
                                    If RowNum = 0 Then
                                        ' Continue For here moves on to the next m, so row 0 and a
                                        ' search that reaches index 0 are skipped.
                                        Continue For
                                    End If
                                    Dim ColNum As Integer = grid.SelectedCells(0).OwningColumn.Index

                                    Dim row As DataGridViewRow = grid.Rows(RowNum)

                                    While grid.Rows(RowNum - RowNumAdd).Visible = False Or grid.Rows(RowNum - RowNumAdd).Cells(1).Value = False
                                        RowNumAdd = RowNumAdd + 1
                                        If RowNum - RowNumAdd = 0 Then
                                            Continue For
                                        End If
                                    End While

                                    grid.Rows.Remove(row)
                                    grid.Rows.Insert(RowNum - RowNumAdd, row)
                                    grid.ClearSelection()
                                    grid.Rows(RowNum - RowNumAdd).Cells(ColNum).Selected = True

                                Catch
                                End Try
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                End If
            Next


            'Номерация трубонакопителей
            Try
                ' For each visible pipe row, the first other visible row with identical column 3
                ' text is its match, and only that match is used because of Exit For. When the
                ' match lies below n, the Step -1 loop runs zero times.
                For n As Integer = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Rows(n).Visible = True Then
                        If DataGridView1.Item(6, n).Value = "Трубный блок" Or DataGridView1.Item(6, n).Value = "Труба под дорогой" Or DataGridView1.Item(6, n).Value = "Труба с футляром" Then

                            For m As Integer = 0 To DataGridView1.RowCount - 1
                                If n <> m And DataGridView1.Rows(m).Visible = True Then
                                    If DataGridView1.Item(3, m).Value = DataGridView1.Item(3, n).Value Then
                                        Dim kk2 As Integer = m
                                        Try
                                            For m2 As Integer = n To kk2 + 1 Step -1
                                                ' Skipping m2 = kk2 + 1 stops the climb just below
                                                ' the matching row, so the pipe row ends up right
                                                ' after it.
                                                If DataGridView1.Rows(m2).Visible = True And m2 <> kk2 + 1 Then
                                                    DataGridView1.ClearSelection()
                                                    DataGridView1.CurrentCell = DataGridView1(3, m2)
                                                    DataGridView1(3, m2).Selected = True
                                                    Try
                                                        Dim grid As DataGridView = DataGridView1
                                                        Dim RowCount As Integer = grid.Rows.Count
                                                        Dim RowNum As Integer = grid.SelectedCells(0).OwningRow.Index
                                                        Dim RowNumAdd As Integer = 1
                                                        If RowNum = 0 Then
                                                            Continue For
                                                        End If
                                                        Dim ColNum As Integer = grid.SelectedCells(0).OwningColumn.Index

                                                        Dim row As DataGridViewRow = grid.Rows(RowNum)

                                                        While grid.Rows(RowNum - RowNumAdd).Visible = False Or grid.Rows(RowNum - RowNumAdd).Cells(1).Value = False
                                                            RowNumAdd = RowNumAdd + 1
                                                            If RowNum - RowNumAdd = 0 Then
                                                                Continue For
                                                            End If
                                                        End While

                                                        grid.Rows.Remove(row)
                                                        grid.Rows.Insert(RowNum - RowNumAdd, row)
                                                        grid.ClearSelection()
                                                        grid.Rows(RowNum - RowNumAdd).Cells(ColNum).Selected = True

                                                    Catch
                                                    End Try
                                                End If
                                            Next
                                        Catch
                                        End Try
                                        Exit For
                                    End If
                                End If

                            Next
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try


            Try
                Dim frm As New ToastForm(rng.Next(2000, 2000), "Сортировка выполнена!!!")
                frm.Height = rng.Next(100, 100)
                frm.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
101:
        koff = 0
    End Sub

    ''' <summary>
    ''' Keeps the progress bar 208 pixels narrower than the toolbar, recomputed on each toolbar
    ''' click.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As EventArgs) Handles ToolStrip1.ItemClicked
        Try
            ToolStripProgressBar1.Width = ToolStrip1.Width - 208
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Makes grid columns 16 and 19 visible and shows Кабель_редактор7 as a form owned by this one.
    ''' </summary>
    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        Try
            DataGridView1.Columns(16).Visible = True
            DataGridView1.Columns(19).Visible = True
            Кабель_редактор7.Show(Me)
        Catch ex As Exception
        End Try

    End Sub
End Class
