' Handles a menu command that brings the trunk-line objects of one or more chosen lines to the
' front of the draw order in a running AutoCAD, NanoCAD or BricsCAD drawing. It attaches to the
' CAD application through COM using the ProgID in progIDstr, runs a series of form-state checks,
' asks for confirmation, and can turn the support-number text boxes into an encoded numeric range.
' For each caret-separated name in Namelinii it calls MASSIVPAM (or MASSIVVIBPAM) while OKOF is 0,
' then reads DataGridView10 rows and collects their handles into one command string. That string
' goes out as a single _DRAWORDER command at the end, and every exit path, early or normal, passes
' through Cltitle to restore the toolbar and progress bar.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions


Partial Public Class Form1
    Inherits Form

    Private Sub ToolStripMenuItem78_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem78.Click

        ' Each of the three CAD branches attaches to an already running instance; if none is
        ' registered, GetActiveObject throws and the handler leaves through Cltitle with an error
        ' box.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Cltitle
            End Try
            Try
                ' Refuses to work while AutoCAD is not quiescent, for example in the middle of a
                ' command; if reading the state itself throws, the exception is ignored and
                ' processing continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Cltitle
                End If
            Catch ex As Exception
            End Try
        End If
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Cltitle
            End Try
            Try
                ' This branch calls GetState where the AutoCAD and BricsCAD branches call
                ' GetAcadState; the not-busy rule is otherwise the same.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Cltitle
                End If
            Catch ex As Exception
            End Try
        End If
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Cltitle
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo Cltitle
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            ' While the Линии list is still shown, the user must finish the choice there first.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Cltitle
            End If
        Catch ex As Exception
        End Try
        Try
            ' With linii 0, a line name in ComboBox6 is required. With linii 1, range mode
            ' (RadioButton2) is rejected, as the message says it cannot be used with several
            ' lines.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Cltitle
            End If
            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Cltitle
            End If
        Catch ex As Exception
        End Try


        Try
            ' A red status label signals, per the message, that the active drawing was switched;
            ' the user is asked to activate ActName again or refresh the file.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + vbCr + "Активируйте: " + ActName + vbCr + "или обновите файл", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Cltitle
            End If
        Catch ex As Exception
        End Try

        ' Range mode needs at least one bound. A single empty box is allowed and becomes an open
        ' bound below.
        If RadioButton2.Checked = True And (TextBox7.Text = "" And TextBox8.Text = "") Then
            MsgBox("Введи НОМЕРА опор участка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            GoTo Cltitle
        End If
        ' RadioButton4 ends the command here with an information message.
        If RadioButton4.Checked = True Then
            Try
                MsgBox("Выделить выделенное НЕЛЬЗЯ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                GoTo Cltitle
            Catch ex As Exception
            End Try
        End If

        Dim ss = MsgBox("Вы уверены, что хотите разместить линию на передний план???", vbYesNoCancel + vbQuestion + vbDefaultButton1 + TopMostMsg, "Сообщение")
        ' Only Yes continues. No and Cancel, the other answers of a YesNoCancel box, exit through
        ' Cltitle.
        If ss = vbNo Or ss = vbCancel Or ss = vbAbort Or ss = vbIgnore Then
            GoTo Cltitle
        End If
        If progIDstr = "NanoCAD.Application" Then
            Try
                ' Clears any current selection in NanoCAD before the draw-order command is sent,
                ' so that an existing selection is not carried into _DRAWORDER.
                Activdoc.SendCommand("UnSelectAll" & vbCr)
            Catch ex As Exception
            End Try
        End If

        ' н becomes 1 only in range mode, and it switches on the column 38 filter in the row loop.
        ' tp1 and tp2 are the encoded lower and upper bounds.
        Dim н As Integer = 0
        Dim tp1 As Integer = 0
        Dim tp2 As Integer = 0
        Try
            If RadioButton2.Checked = True And linii = 0 Then
                н = 1
                Dim ttnn = ""
                ' An empty start box leaves the lower bound at 0.
                If TextBox7.Text = "" Then
                    tp1 = 0
                Else
                    ttnn = TextBox7.Text
                    ' The digit groups of the text are encoded as first*100000, plus the second
                    ' alone when there are two, or second*1000 plus the third when there are
                    ' three. So "12" gives 1200000, "12 3" gives 1200003 and "12 3 4" gives
                    ' 1203004. Any other count leaves tp1 at 0.
                    Dim numbers1 = (From M As Object In Regex.Matches(ttnn, "[0-9]+(\[0-9]+)?") Select Mt = CType(M, Match) Select Mt.Groups(0).Value).ToArray()
                    If numbers1.Length = 1 Then
                        tp1 = CDbl(numbers1(0)) * 100000
                    End If
                    If numbers1.Length = 2 Then
                        tp1 = CDbl(numbers1(0)) * 100000 + CDbl(numbers1(1))
                    End If
                    If numbers1.Length = 3 Then
                        tp1 = CDbl(numbers1(0)) * 100000 + CDbl(numbers1(1)) * 1000 + CDbl(numbers1(2))
                    End If
                End If

                ' An empty end box uses 100000000 as an open upper bound. An end text with no
                ' digit groups, or more than three, leaves tp2 at its initial 0.
                If TextBox8.Text = "" Then
                    tp2 = 100000000
                Else
                    ttnn = TextBox8.Text
                    ' Uses the same encoding as the start number, so both bounds compare on one
                    ' scale.
                    Dim numbers2 = (From M As Object In Regex.Matches(ttnn, "[0-9]+(\[0-9]+)?") Select Mt = CType(M, Match) Select Mt.Groups(0).Value).ToArray()
                    If numbers2.Length = 1 Then
                        tp2 = CDbl(numbers2(0)) * 100000
                    End If
                    If numbers2.Length = 2 Then
                        tp2 = CDbl(numbers2(0)) * 100000 + CDbl(numbers2(1))
                    End If
                    If numbers2.Length = 3 Then
                        tp2 = CDbl(numbers2(0)) * 100000 + CDbl(numbers2(1)) * 1000 + CDbl(numbers2(2))
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        ' yes records whether any line produced handles. komm accumulates one (handent "...")
        ' expression per matched row across all lines, so a single command covers them all.
        Dim yes As Integer = 0
        Dim komm As String = ""
        Dim pnt1(2) As Double
        Dim pnt2(2) As Double
        Dim xmin As Double = 1000000000.0
        Dim xmax As Double = -100000000.0
        Dim ymin As Double = 1000000000.0
        Dim ymax As Double = -100000000.0
        Dim selectionsetMY
        selectionsetMY = Nothing
        If RadioButton4.Checked = True Then
            Try
                Dim procName As Process = New Process
                If progIDstr = "AutoCAD.Application" Then
                    Dim Processes1() As Process = Process.GetProcessesByName("acad")
                    procName = Processes1(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        Dim Processes2() As Process = Process.GetProcessesByName("ncad")
                        procName = Processes2(0)
                    Catch ex As Exception
                        Dim Processes2() As Process = Process.GetProcessesByName("nano")
                        procName = Processes2(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    Dim Processes3() As Process = Process.GetProcessesByName("bricscad")
                    procName = Processes3(0)
                End If
                SetForegroundWindow(procName.MainWindowHandle)
            Catch ex As Exception
            End Try

            Try
                MsgBox("Выберите опоры в файле!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
            Catch ex As Exception
            End Try
            Dim sset As Object = Nothing
            Try
                Dim selectionsets As Object = Activdoc.SelectionSets

                For Each selectionsetMY In selectionsets
                    If selectionsetMY.Name = "Dorlalin" Then
                        selectionsetMY.Delete()
                        Exit For
                    End If
                Next
                Dim gpCode(0) As Short
                Dim dataValue(0) As Object
                gpCode(0) = 0
                dataValue(0) = "insert"
                selectionsetMY = Activdoc.SelectionSets.Add("Dorlalin")
                selectionsetMY.SelectOnScreen(gpCode, dataValue)
                If selectionsetMY.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    GoTo Cltitle
                End If
            Catch
                GoTo Cltitle
            End Try
        End If

        Try
            ' Namelinii holds one or more line names joined by ^, and each name is processed in
            ' turn.
            If Namelinii <> "" Then
                Dim mas1 As String()
                mas1 = Namelinii.Split(New Char() {"^"c})
                Dim imas1 = 0

                For imas1 = 0 To mas1.Length - 1
                    Dim pp As Integer = 0
                    Dim linefound = ""
                    Dim obj1 As Integer = 0
                    Dim finde As String = ""
                    Try
                        ' With OKOF 0, the loader is called for this name and the flag is set to
                        ' 1. When OKOF is already 1, DataGridView10 is used as it stands, and only
                        ' the progress bar and toolbar are prepared.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(mas1(imas1), selectionsetMY)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(mas1(imas1))
                                Catch ex As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else
                            ' The progress bar is sized to the grid rows and the toolbar buttons
                            ' are hidden while rows are processed; Cltitle shows them again.
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Maximum = DataGridView10.RowCount
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1
                            ToolStripButton1.Visible = False
                            ToolStripButton8.Visible = False
                            ToolStripButton11.Visible = False
                            ToolStripButton12.Visible = False
                            ToolStripSplitButton6.Visible = False
                            ToolStripButton20.Visible = False
                            ToolStripButton16.Visible = False
                            ToolStripButton26.Visible = False
                            ToolStripButton27.Visible = False
                            ToolStripButton2.Visible = False
                            ToolStripSeparator1.Visible = False
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Finds support numbers in column 3 that occur more than once. Each value
                        ' is compared with the later rows and, on its first repeat, added to finde
                        ' padded with spaces, so the Contains check reports it only once. For
                        ' example, the values 5, 7, 5, 5 give finde " 5 ".
                        For iitt = 0 To DataGridView10.RowCount - 2
                            If finde.Contains(" " + DataGridView10.Item(3, iitt).Value + " ") = False Then
                                For iitt1 = iitt + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, iitt).Value = DataGridView10.Item(3, iitt1).Value Then
                                        finde = finde + " " + DataGridView10.Item(3, iitt).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If finde <> "" Then
                            finde = "На трассе: " + mas1(imas1) + "-одинаковые опоры №:" + finde
                            ' Declining skips all of this line's handles and jumps to NextLine,
                            ' where the grid is still cleared for multi-line runs.
                            Dim ssf = MsgBox(finde + vbCr + "Продолжить???", vbYesNoCancel + vbQuestion + vbDefaultButton1 + TopMostMsg, "Сообщение")
                            If ssf = vbNo Or ssf = vbCancel Or ssf = vbAbort Or ssf = vbIgnore Then
                                GoTo NextLine
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    If DataGridView10.RowCount <> 0 Then

                        For xx2 = 0 To DataGridView10.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim ppr As Integer = 0
                            ' In range mode, a row counts only if its column 3 is not "-//-" and
                            ' its column 38 value lies within tp1..tp2 inclusive. Otherwise every
                            ' row counts.
                            If н = 1 Then
                                If DataGridView10.Item(3, xx2).Value <> "-//-" Then
                                    If tp1 <= DataGridView10.Item(38, xx2).Value And tp2 >= DataGridView10.Item(38, xx2).Value Then
                                        ppr = 1
                                    End If
                                End If
                            Else
                                ppr = 1
                            End If
                            If ppr = 1 Then
                                ' Only rows whose column 7 reads "Магистральная линия" are moved.
                                ' Column 0 supplies the handle that handent turns into an entity
                                ' on the command line.
                                If DataGridView10.Item(7, xx2).Value = "Магистральная линия" Then
                                    komm = komm & "(handent " & """" & DataGridView10.Item(0, xx2).Value & """" & ")" & vbCr
                                    obj1 = 1
                                End If
                            End If
                        Next
                    End If
                    ' obj1 stays 0 when no row matched. That line is then reported as not found,
                    ' and the remaining names are still processed.
                    If obj1 = 0 Then
                        MsgBox("НЕ обнаружена линия: " + mas1(imas1), MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    Else
                        yes = 1
                        If xmax <> xmin Or ymax <> ymin Then
                            pnt1(0) = xmin
                            pnt1(1) = ymin
                            pnt2(0) = xmax
                            pnt2(1) = ymax
                        Else
                            pnt1(0) = xmin - 30
                            pnt1(1) = ymin - 30
                            pnt2(0) = pnt1(0) + 60
                            pnt2(1) = pnt1(1) + 60
                        End If
                    End If
NextLine:
                    ' With several lines, or with RadioButton4, the grid is emptied and OKOF
                    ' reset, so the next name triggers a fresh load. A single line keeps its grid
                    ' and leaves OKOF at 1.
                    If RadioButton4.Checked = True Or mas1.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If

                    ' Fills the bar for this line, whatever number of steps were performed.
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next

            End If
            If (yes = 1) Then
                Try
                    ' _DRAWORDER takes the handent expressions as its selection, the extra vbCr
                    ' ends the selection, and _Front answers the order option. Update and Regen(1)
                    ' then redraw all viewports.
                    Activdoc.SendCommand("_DRAWORDER" & vbCr & komm + vbCr + "_Front" & vbCr)
                    AcadApp.Update()
                    Activdoc.Regen(1)
                Catch ex As Exception
                End Try
                Try
                    ' rng.Next(2000, 2000) always returns 2000, because equal bounds yield the
                    ' lower bound; likewise the height is always 100.
                    Dim frm1 As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                    frm1.Show()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
' Every early exit and the normal end land here. The toolbar buttons hidden during processing are
' restored, and the progress bar is hidden and reset.
Cltitle:
        ToolStripButton1.Visible = True
        ToolStripButton8.Visible = True
        ToolStripButton11.Visible = True
        ToolStripButton12.Visible = True
        ToolStripSplitButton6.Visible = True
        ToolStripButton20.Visible = True
        ToolStripButton16.Visible = True
        ToolStripButton26.Visible = True
        ToolStripButton27.Visible = True
        ToolStripButton2.Visible = True
        ToolStripSeparator1.Visible = True

        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Maximum = 0

    End Sub

End Class
