' Selects and zooms to the drawing objects of one or more chosen cable lines in a running AutoCAD
' session, with an optional range of points or couplings. It first runs a chain of guard checks,
' each of which shows an error and jumps to label 1 to abort. It then splits Namelinii on "^" and,
' for each line name, loads the rows of DataGridView2 through MASSIVtab when OKOF is 0, warns
' about duplicate support numbers, and filters rows by range and by the ComboBox3 layer. Handles
' from columns 0 and 27 become "(handent ...)" expressions sent to AutoCAD's _SELECT command, and
' one bounding box is built from column 12. Label 1 always restores the toolbar buttons and resets
' the progress bar.
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlServerCe
Imports System.Math
Imports System.Diagnostics
Imports System.Text.RegularExpressions

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton19_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton19.Click

        ' AutoCAD checks run only when the target program id is AutoCAD; GetActiveObject throws if
        ' no instance is registered, so the Catch reports that AutoCAD is not running and aborts.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo 1
            End Try
            Try
                ' A non-quiescent AutoCAD is in the middle of a command, so sending _SELECT now
                ' would interfere with it; any error while querying the state is ignored and the
                ' handler goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    GoTo 1
                End If
            Catch ex As Exception

            End Try
        End If

        Try
            ' While the line list is open, the user has not yet confirmed a line, so selection is
            ' refused.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception

        End Try

        Try
            ' And binds tighter than Or here, so this aborts when the combo box is empty and linii
            ' is 0, or whenever the combo box shows the file-processing placeholder text.
            If ComboBox6.Text = "" And linii = 0 Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception

        End Try

        Try
            ' A red status label marks that the active drawing changed since the data was loaded;
            ' ActName is the drawing that must be activated again.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" &
                       vbCr & "Активируйте: " & ActName &
                       vbCr & "или обновите файл", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception

        End Try

        ' Range modes need at least one of the two boxes filled; with one box empty, the missing
        ' end falls back to an open bound further down.
        If RadioButton2.Checked = True And
            TextBox49.Text = "" And
            TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА точек!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
            GoTo 1
        ElseIf RadioButton3.Checked = True And
            TextBox49.Text = "" And
            TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
            GoTo 1
        End If

        ' The current-selection mode is refused: the message is shown and control jumps to label
        ' 1. Only if showing the message throws does control fall through to label 3.
        If RadioButton4.Checked = True Then
            Try
                MsgBox("Выделить выделенное НЕЛЬЗЯ!!!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly + vbSystemModal, "Сообщение")
            Catch ex As Exception
                GoTo 3
            End Try
            GoTo 1
3:
        End If

        ' et switches range filtering on, and etm and eto are the lower and upper bounds compared
        ' against the column 3 value of each row.
        Dim et As Integer = 0
        Dim etm As Integer = 0
        Dim eto As Integer = 0

        Try
            ' Point-number mode: each box is split into the digit runs the regex finds, encoded as
            ' first*10000 + second. For example, "12.3" gives 12*10000+3 = 120003, and "5" gives
            ' 50000. An empty start box means 0 and an empty end box means 100000000, so the range
            ' stays open on that side. Input with more than two runs leaves that bound at its
            ' preceding value.
            If RadioButton2.Checked = True And linii = 0 Then
                et = 1

                Dim a$
                Dim digitsInString() As String
                a = ""
                If TextBox49.Text = "" Then
                    etm = 0
                Else
                    a = TextBox49.Text
                    digitsInString = (From M In Regex.Matches(a, "[0-9]+(\[0-9]+)?") Select CType(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray
                    If digitsInString.Length = 1 Then etm = digitsInString(0) * 10000
                    If digitsInString.Length = 2 Then etm = digitsInString(0) * 10000 + digitsInString(1)
                End If

                If TextBox50.Text = "" Then
                    eto = 100000000
                Else
                    a = TextBox50.Text
                    digitsInString = (From M In Regex.Matches(a, "[0-9]+(\[0-9]+)?") Select CType(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray
                    If digitsInString.Length = 1 Then eto = digitsInString(0) * 10000
                    If digitsInString.Length = 2 Then eto = digitsInString(0) * 10000 + digitsInString(1)
                End If

                ' A start bound above the end bound would match no rows, so the request is
                ' rejected.
                If etm > eto Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    GoTo 1
                End If

            End If
        Catch
        End Try

        Dim k As String = "Вы уверены, что хотите ВЫДЕЛИТЬ участок???"
        Dim r As MsgBoxStyle = vbYesNoCancel
        Dim tx As String = "Сообщение"
        ' Any answer other than Yes aborts before AutoCAD is touched.
        Dim result As MsgBoxResult = MsgBox(k, r + MsgBoxStyle.Question + TopMostMsg, tx)
        If result = MsgBoxResult.No Or result = MsgBoxResult.Cancel Or result = MsgBoxResult.Abort Or result = MsgBoxResult.Ignore Then
            GoTo 1
        End If

        Dim acadProcs As Process() = Nothing
        Try
            Dim currentProcess As Process = New Process
            currentProcess.Dispose()
            ' Brings the first process named "acad" to the foreground so the selection is visible;
            ' if none exists, indexing throws and is ignored. Finally disposes every process
            ' object returned.
            acadProcs = Process.GetProcessesByName("acad")
            currentProcess = acadProcs(0)
            SetForegroundWindow(currentProcess.MainWindowHandle)
        Catch ex As Exception
        Finally
            If acadProcs IsNot Nothing Then
                For Each p As Process In acadProcs
                    p.Dispose()
                Next
            End If
        End Try

        Dim priznak As Integer = 0
        Dim strs As String = ""
        Dim pt1(2) As Double
        Dim pt2(2) As Double
        ' Sentinel extremes for the bounding box. They are declared outside the per-line loop, so
        ' with several lines the box grows to cover all of them.
        Dim ptx1 As Double = 1000000000
        Dim ptx2 As Double = -100000000
        Dim pty1 As Double = 1000000000
        Dim pty2 As Double = -100000000

        Try
            If Namelinii <> "" Then
                Dim mass As String() = Namelinii.Split("^")

                ' Each "^"-separated name is handled in turn; U collects duplicate support numbers
                ' and o_ records whether any row of this line was selected.
                Dim count = mass.Length - 1
                For d As Integer = 0 To count

                    Dim U$ = ""
                    Dim U1$ = ""
                    Dim o_ As Integer = 0

                    Try
                        ' OKOF 0 means the grid does not yet hold this line, so MASSIVtab loads it
                        ' and OKOF is set to 1. Otherwise the grid is already loaded, and the
                        ' toolbar buttons are hidden while the progress bar is shown with one step
                        ' per row.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                            Else
                                Try
                                    MASSIVtab(mass(d))
                                Catch
                                End Try

                            End If
                            OKOF = 1
                        Else
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1
                            For q100 = 0 To ToolStrip1.Items.Count - 1
                                ToolStrip1.Items(q100).Visible = False
                            Next
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Maximum = DataGridView2.RowCount
                        End If
                    Catch
                    End Try

                    Try
                        ' Duplicate check: a support number from column 2 is added to U when a
                        ' later row has the same column 3 value. The surrounding spaces make
                        ' Contains match whole numbers only. With a layer chosen in ComboBox3
                        ' (index above 0), only rows whose column 18 lists that layer as the first
                        ' "*" field of some "^" entry are checked. The scan stops one row before
                        ' the last.
                        For i2 = 0 To DataGridView2.RowCount - 2
                            If ComboBox3.SelectedIndex > 0 Then
                                Dim mass1 As String() = DataGridView2(18, i2).Value.ToString.Split("^")
                                For j = 0 To mass1.Length - 1
                                    Dim mass2 As String() = mass1(j).Split("*")
                                    If mass2(0) = ComboBox3.Text Then
                                        If U.Contains(" " + DataGridView2(2, i2).Value + " ") = False Then
                                            For q = i2 + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2(3, i2).Value = DataGridView2(3, q).Value Then
                                                    U = U + " " + DataGridView2(2, i2).Value + " "
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Next
                            Else
                                If U.Contains(" " + DataGridView2(2, i2).Value + " ") = False Then
                                    For q = i2 + 1 To DataGridView2.RowCount - 1
                                        If DataGridView2(3, i2).Value = DataGridView2(3, q).Value Then
                                            U = U + " " + DataGridView2(2, i2).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        Next

                        ' If duplicates exist the user may skip this line: No jumps to label 2, so
                        ' nothing of it is selected, but the grid reset below still runs.
                        If U <> "" Then
                            U = "На трассе: " + mass(d) + "-одинаковые опоры №:" + U
                            k = U + vbCr + "Продолжить???"
                            tx = "Сообщение"
                            result = MsgBox(k, r + MsgBoxStyle.Question + TopMostMsg, tx)
                            If result = MsgBoxResult.No Or result = MsgBoxResult.Cancel Or result = MsgBoxResult.Abort Or result = MsgBoxResult.Ignore Then
                                GoTo 2
                            End If

                        End If
                    Catch
                    End Try

                    Try
                        ' Coupling mode: rows whose column 6 is "Муфта" are searched for the
                        ' labels typed in the two boxes, and each match takes its column 3 value
                        ' as a bound.
                        If RadioButton3.Checked = True Then
                            et = 1

                            eto = 100000000
                            etm = 0

                            Dim b1 As Double = 0
                            Dim b2 As Double = 0

                            ' An empty box counts as already found, so only the couplings actually
                            ' typed are searched for, and the loop exits once both flags are 1.
                            If TextBox49.Text = "" Then b1 = 1
                            If TextBox50.Text = "" Then b2 = 1

                            For i = 0 To DataGridView2.RowCount - 1
                                If DataGridView2(6, i).Value = "Муфта" Then
                                    Dim otl As String = ""

                                    ' otl is the column 14 text from its first digit run onwards.
                                    ' For example, "M 12" becomes "12", and that is compared with
                                    ' the typed label as exact text.
                                    Dim digitsInString() As String = (From M In Regex.Matches(DataGridView2(14, i).Value, "[0-9]+(\[0-9]+)?") Select CType(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray
                                    If digitsInString.Length <> 0 Then
                                        otl = DataGridView2(14, i).Value.ToString.Remove(0, DataGridView2(14, i).Value.ToString.IndexOf(digitsInString(0)))
                                    End If

                                    If TextBox49.Text <> "" And otl = TextBox49.Text Then
                                        etm = DataGridView2(3, i).Value
                                        b1 = 1
                                    End If

                                    If TextBox50.Text <> "" And otl = TextBox50.Text Then
                                        eto = DataGridView2(3, i).Value
                                        b2 = 1
                                    End If

                                    If b1 = 1 And b2 = 1 Then
                                        Exit For
                                    End If


                                End If

                            Next

                            ' A typed coupling that was not found aborts the whole command, even
                            ' for lines processed before it.
                            If b1 = 0 Or b2 = 0 Then
                                MsgBox("Такие муфты не найдены!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                GoTo 1
                            End If

                            ' Column 3 values are compared directly, so the start coupling must
                            ' not come after the end coupling.
                            If etm > eto Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                GoTo 1
                            End If

                        End If
                    Catch
                    End Try


                    If DataGridView2.RowCount <> 0 Then
                        For i = 0 To DataGridView2.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim l As Integer = 0
                            ' In range mode a row qualifies only if its column 2 is not "-//-" and
                            ' its column 3 lies in [etm, eto] inclusive. The layer test then
                            ' applies in both modes: no layers loaded, or index 0 chosen, accepts
                            ' every row.
                            If et = 1 Then
                                If DataGridView2(2, i).Value <> "-//-" Then
                                    If etm <= DataGridView2(3, i).Value And eto >= DataGridView2(3, i).Value Then
                                        If ComboBox3.Items.Count = 0 Then
                                            l = 1
                                        Else
                                            If ComboBox3.SelectedIndex > 0 Then
                                                Dim mass1 As String() = DataGridView2(18, i).Value.ToString.Split("^")
                                                For j = 0 To mass1.Length - 1
                                                    Dim mass2 As String() = mass1(j).Split("*")
                                                    If mass2(0) = ComboBox3.Text Then
                                                        l = 1
                                                        Exit For
                                                    End If
                                                Next
                                            Else
                                                l = 1
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If ComboBox3.Items.Count = 0 Then
                                    l = 1
                                Else
                                    If ComboBox3.SelectedIndex > 0 Then
                                        Dim mass1 As String() = DataGridView2(18, i).Value.ToString.Split("^")
                                        For j = 0 To mass1.Length - 1
                                            Dim mass2 As String() = mass1(j).Split("*")
                                            If mass2(0) = ComboBox3.Text Then
                                                l = 1
                                                Exit For
                                            End If
                                        Next
                                    Else
                                        l = 1
                                    End If
                                End If
                            End If

                            If l = 1 Then
                                Dim XY As Object = Nothing
                                ' Column 12 holds an X,Y pair; its coordinates widen the running
                                ' bounding box.
                                XY = DataGridView2(12, i).Value
                                If XY(0) > ptx2 Then
                                    ptx2 = XY(0)
                                End If
                                If XY(0) < ptx1 Then
                                    ptx1 = XY(0)
                                End If

                                If XY(1) > pty2 Then
                                    pty2 = XY(1)
                                End If
                                If XY(1) < pty1 Then
                                    pty1 = XY(1)
                                End If
                                Try
                                    ' Each row contributes its column 0 handle, and column 27 may
                                    ' add further ";"-separated handles. Every handle becomes an
                                    ' AutoCAD LISP "(handent ...)" line that returns the entity
                                    ' for the select prompt.
                                    strs = strs & "(handent " & Chr(34) & DataGridView2(0, i).Value & Chr(34) & ")" & vbCr
                                Catch ex As Exception
                                End Try
                                Try
                                    If DataGridView2(27, i).Value <> "" And DataGridView2(27, i).Value <> Nothing Then
                                        Dim s() As String = DataGridView2(27, i).Value.ToString.Split(";")
                                        For j1 = 0 To s.Length - 1
                                            strs = strs + "(handent " + Chr(34) + s(j1) + Chr(34) + ")" + vbCr
                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                                o_ = 1
                            End If
                        Next
                    End If

                    ' A line with no qualifying rows only gets a notice; the remaining lines are
                    ' still processed.
                    If o_ = 0 Then
                        MsgBox("НЕ обнаружена линия: " + mass(d), vbOKOnly + MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                    Else

                        priznak = 1
                        ' If all points coincide, the zoom window would have no area, so a
                        ' 60-by-60 square is built around the point. For example, a point at
                        ' (100,200) gives (70,170) to (130,230).
                        If ptx2 <> ptx1 Or pty2 <> pty1 Then
                            pt1(0) = ptx1
                            pt1(1) = pty1
                            pt2(0) = ptx2
                            pt2(1) = pty2
                        Else
                            pt1(0) = ptx1 - 30
                            pt1(1) = pty1 - 30
                            pt2(0) = pt1(0) + 60
                            pt2(1) = pt1(1) + 60
                        End If

                    End If
2:
                    ' With several lines, or the current-selection mode, the grid is cleared and
                    ' OKOF reset, so the next name is loaded again by MASSIVtab.
                    If RadioButton4.Checked = True Or mass.Length > 1 Then
                        DataGridView2.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
        Catch ex As Exception

        End Try

        ' priznak is 1 once any line selected at least one row, so AutoCAD is only driven when
        ' there is something to select.
        If priznak = 1 Then
            If progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp.Update()
                Catch ex As Exception
                End Try
                Try
                    ' PICKADD 2 makes each picked entity add to the selection instead of replacing
                    ' it, so every handent line accumulates.
                    Dim g As Object = Activdoc.GetVariable("PICKADD")
                    If g <> 2S Then Activdoc.SetVariable("PICKADD", 2S)
                Catch ex As Exception
                End Try
                Try
                    ' _SELECT reads each handent line as one pick, and the final extra carriage
                    ' return ends the select prompt.
                    Activdoc.SendCommand("_SELECT" + vbCr + strs + vbCr)
                Catch ex As Exception
                End Try

            End If

            Try
                ' Zooms to the combined bounding box of all selected lines; pt1 and pt2 keep Z at
                ' 0.
                Activdoc.Application.ZoomWindow(pt1, pt2)
            Catch ex As Exception
            End Try

            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
            Try
                ' rng.Next(2000, 2000) and rng.Next(100, 100) always return their lower bound, so
                ' the toast gets a fixed 2000 and a height of 100.
                Dim toastForm As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With
                    {
                        .Height = rng.Next(100, 100)
                    }

                toastForm.Show()

            Catch ex As Exception

            End Try

        End If

1:
        ' Label 1 is reached both after success and after every abort, so the toolbar is always
        ' restored and the progress bar hidden and zeroed.
        For q100 = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(q100).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub

End Class
