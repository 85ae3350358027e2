' Adds newly computed results to the existing calculation for the active drawing when the button
' is clicked. It first checks the guards and the active document. It then validates input for one
' of two modes chosen by Button17's caption: either one line from ComboBox10, optionally limited
' to a section given by TextBox100 and TextBox200, or several lines checked in CheckedListBox1.
' After a Yes/No/Cancel confirmation it calls Zapolnenie10 once per line and joins what each call
' reports into one message. Every exit except the early Exit Sub passes through the Finish label,
' which restores the grids, progress bar and toolbar to a common state.
Imports System.Text.RegularExpressions

Partial Public Class Form2
    Inherits System.Windows.Forms.Form



    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click


        ' Jumping to Finish rather than exiting means the final UI reset still runs even though
        ' nothing is computed.
        If Первоначальная.MOZHNO99 = 1 Then
            GoTo Finish
        End If

        Dim ZAGRUZMANY As Integer = 0
        ' When ZAGRUZMANY comes back as 1 the handler leaves with Exit Sub, which, unlike GoTo
        ' Finish, skips the reset at Finish.
        Form1.FunCADminus(ZAGRUZMANY, AcadApp)
        If ZAGRUZMANY = 1 Then
            Exit Sub
        Else
        End If





        Try
            ' A failure to activate is treated as the drawing being closed; the message names the
            ' file by stripping the caption prefix from the form title.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " & Me.Text.Replace("Расчеты для файла: ", "") & " - ЗАКРЫТ!!!", vbCritical + vbSystemModal, "Ошибка")
            GoTo Finish
        End Try

        RAZDEL = ""
        RAZDELV = ""

        RAZDELgot = ""
        RAZDELVgot = ""
        SORT2 = "0"
        SORTV2 = "0"

        ToolStripButton74.Visible = False
        ToolStripButton75.Visible = False



        Try
            ' Errors from FunMASHTAB are ignored, so a failure there does not stop the
            ' calculation.
            Form1.FunMASHTAB(Activdoc)
        Catch ex As Exception

        End Try







        ' With this caption the input is the single line named in ComboBox10; any other caption is
        ' validated as the checked-list mode, while the processing below tests for the caption
        ' "Выбрать участок линии" instead.
        If Button17.Text = "Выбрать несколько линий" Then

            If ComboBox10.Text = "" Then
                MsgBox("Выбери ИМЯ линии!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo Finish
            End If

            ' When CheckBox2 is checked the two section boxes are not validated at all.
            If CheckBox2.Checked = True Then
            Else

                Try
                    If TextBox100.Text = "" Or TextBox200.Text = "" Then
                        MsgBox("Не выбран УЧАСТОК трассы!!!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo Finish
                    End If

                    ' Any exception inside this block, such as a failed string-to-number
                    ' conversion, is swallowed by the empty Catch, and validation continues to the
                    ' confirmation without an error.
                    Try
                        Dim x00 As Double = 0.0#
                        Dim x11 As Double = 0.0#


                        Dim sectionText As String = TextBox100.Text

                        ' Each match becomes one string element, and the lines below multiply
                        ' these strings through implicit conversion to numbers.
                        Dim result = (From M As Match In Regex.Matches(sectionText, "[0-9]+(\[0-9]+)?")
                                      Select M.Groups(0).Value).ToArray()

                        ' Weights by position are ×100000, ×1000, ×1, /1000, /1000000 and
                        ' /1000000000, but with exactly two numbers the second is added unscaled.
                        ' For example, "12 34 5" gives 1200000 + 34000 + 5 = 1234005, and "12 5"
                        ' gives 1200005. Text with no digits leaves x00 at 0.
                        If result.Length = 1 Then x00 = result(0) * 100000
                        If result.Length = 2 Then x00 = result(0) * 100000 + result(1)
                        If result.Length = 3 Then x00 = result(0) * 100000 + result(1) * 1000 + result(2)
                        If result.Length = 4 Then x00 = result(0) * 100000 + result(1) * 1000 + result(2) + result(3) / 1000
                        If result.Length = 5 Then x00 = result(0) * 100000 + result(1) * 1000 + result(2) + result(3) / 1000 + result(4) / 1000000
                        If result.Length = 6 Then x00 = result(0) * 100000 + result(1) * 1000 + result(2) + result(3) / 1000 + result(4) / 1000000 + result(5) / 1000000000
                        If result.Length > 6 Then MsgBox("Некорректный номер!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo Finish

                        sectionText = TextBox200.Text

                        Dim result1 = (From M As Match In Regex.Matches(sectionText, "[0-9]+(\[0-9]+)?")
                                       Select M.Groups(0).Value).ToArray()

                        ' The end of the section uses the same weighting as the start, so the two
                        ' values can be compared directly.
                        If result1.Length = 1 Then x11 = result1(0) * 100000
                        If result1.Length = 2 Then x11 = result1(0) * 100000 + result1(1)
                        If result1.Length = 3 Then x11 = result1(0) * 100000 + result1(1) * 1000 + result1(2)
                        If result1.Length = 4 Then x11 = result1(0) * 100000 + result1(1) * 1000 + result1(2) + result1(3) / 1000
                        If result1.Length = 5 Then x11 = result1(0) * 100000 + result1(1) * 1000 + result1(2) + result1(3) / 1000 + result1(4) / 1000000
                        If result1.Length = 6 Then x11 = result1(0) * 100000 + result1(1) * 1000 + result1(2) + result1(3) / 1000 + result1(4) / 1000000 + result1(5) / 1000000000
                        If result1.Length > 6 Then MsgBox("Некорректный номер!!!", vbCritical + vbSystemModal, "Ошибка") : GoTo Finish

                        ' Only a start beyond the end is rejected; equal bounds pass.
                        If x00 > x11 Then
                            MsgBox("Не выбран УЧАСТОК трассы!!!", vbCritical + vbSystemModal, "Ошибка")
                            GoTo Finish
                        End If

                    Catch
                    End Try

                Catch
                    ' Reached for exceptions outside the inner Try; they are all reported as a
                    ' missing section.
                    MsgBox("Не выбран УЧАСТОК трассы!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo Finish
                End Try
            End If

        Else
            ' An empty list never enters the loop, so it is checked before the loop.
            If CheckedListBox1.Items.Count = 0 Then
                MsgBox("Не выбрана линия!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo Finish
            End If
            ' The loop stops at the first checked item, so the message appears only when the last
            ' index is reached and is still unchecked.
            For j As Integer = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(j) = True Then
                    Exit For
                Else
                    If (j = CheckedListBox1.Items.Count - 1 And CheckedListBox1.GetItemChecked(j) = False) Then
                        MsgBox("Не выбрана линия!!!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo Finish
                    End If
                End If
            Next
        End If


        Dim Text_Msg As String
        Text_Msg = "Вы уверены, что хотите ДОБАВИТЬ к существующему расчёту???"
        Dim vbb As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim msg_titlee As String = "Сообщение"
        Dim response As MsgBoxResult
        ' Only Yes continues; No, Cancel and the other listed results go to Finish.
        response = MsgBox(Text_Msg, vbb + vbQuestion + TopMostMsg, msg_titlee)
        If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
            GoTo Finish
        End If

        Try
            ' Result grids are cleared and hidden before the calculation, and failures while doing
            ' so are ignored.
            TabControl1.SelectedIndex = 0
            SplitContainer9.Panel2Collapsed = True
            DataGridView103.Rows.Clear()
            DataGridView104.Rows.Clear()
            DataGridView100.Visible = False
            DataGridView101.Visible = False
            DataGridView103.Visible = False
            DataGridView104.Visible = False
            DataGridView10.Visible = False
            TextBox25.Text = "Спецификация"
            TextBox72.Text = "Ведомость объёмов работ"
            DataGridView1003.Rows.Clear()
            DataGridView1003.Visible = False

        Catch
        End Try

        Dim ZAGRUZMANY1 As Integer = 0
        Dim LOGfail_ As String = ""

        Try
            If Button17.Text = "Выбрать участок линии" Then
                Dim ERRORstring As String = ""
                For j As Integer = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(j) = True Then
                        ' Both outputs are reset before each call so that one line's report cannot
                        ' carry over to the next line.
                        ZAGRUZMANY1 = 0
                        LOGfail_ = ""
                        Zapolnenie10(CheckedListBox1.Items(j), ZAGRUZMANY1, LOGfail_)
                        ' The report depends on the two outputs. ZAGRUZMANY1 = 0 with no log adds
                        ' "no such supports", 1 with a log adds only the log, and 0 with a log
                        ' adds both. 1 with no log adds nothing, so that line counts as a success.
                        If ZAGRUZMANY1 = 0 And LOGfail_ = "" Then
                            ERRORstring = ERRORstring + "На линии: " + CheckedListBox1.Items(j) + "- нет таких опор!" + vbCr
                        End If

                        If LOGfail_ <> "" And ZAGRUZMANY1 = 1 Then
                            ERRORstring = ERRORstring & LOGfail_ & vbCr
                        End If

                        If LOGfail_ <> "" And ZAGRUZMANY1 = 0 Then
                            ERRORstring = ERRORstring + "На линии: " + CheckedListBox1.Items(j) + "- нет таких опор!" + vbCr
                            ERRORstring = ERRORstring & LOGfail_ & vbCr
                        End If

                    End If
                Next

                'Loading Bar
                Dim lc As Integer = 0
                ' The bar is stepped 101 times (lc from 0 to 100) only after all lines are
                ' processed.
                Do Until lc > 100
                    ToolStripProgressBar1.PerformStep()
                    lc = lc + 1
                Loop

                If ERRORstring = "" Then
                    MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation + vbSystemModal, "Сообщение")
                Else

                    MsgBox(ERRORstring, vbInformation + vbSystemModal, "Сообщение")
                    ' DataGridView10 is shown only when something was reported.
                    DataGridView10.Visible = True
                End If
                Try
                    ' Clearing the selection first makes setting index 0 a real change even if it
                    ' was already selected, so the combo box raises its selection-change event.
                    ToolStripComboBox1.SelectedItem = Nothing
                    ToolStripComboBox1.SelectedIndex = 0
                Catch
                End Try
            Else
                Dim ERRORstring As String = ""
                ZAGRUZMANY1 = 0
                LOGfail_ = ""
                ' Single-line mode calls Zapolnenie10 once with the name typed or picked in
                ' ComboBox10.
                Zapolnenie10(ComboBox10.Text, ZAGRUZMANY1, LOGfail_)
                If ZAGRUZMANY1 = 0 And LOGfail_ = "" Then
                    ERRORstring = ERRORstring & "На линии: " & ComboBox10.Text & "- нет опор!" & vbCr
                End If

                ' Unlike the list mode, the log is appended whatever value ZAGRUZMANY1 holds.
                If LOGfail_ <> "" Then
                    ERRORstring = ERRORstring & LOGfail_ & vbCr
                End If

                'Loading Bar
                Dim lc As Integer = 0
                Do Until lc > 100
                    ToolStripProgressBar1.PerformStep()
                    lc = lc + 1
                Loop

                DataGridView100.Visible = True
                DataGridView101.Visible = True
                DataGridView103.Visible = True
                DataGridView104.Visible = True

                ' Removing the current cell and the selection leaves the refreshed grids with
                ' nothing highlighted.
                DataGridView100.CurrentCell = Nothing
                DataGridView101.CurrentCell = Nothing
                DataGridView100.ClearSelection()
                DataGridView101.ClearSelection()

                If ERRORstring = "" Then
                    MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation + vbSystemModal, "Сообщение")

                Else


                    MsgBox(ERRORstring, vbInformation + vbSystemModal, "Сообщение")
                    DataGridView10.Visible = True
                End If
                Try
                    ToolStripComboBox1.SelectedItem = Nothing
                    ToolStripComboBox1.SelectedIndex = 0
                Catch
                End Try
            End If
        Catch ex As Exception
            ' A failure during processing is shown and then still falls through to Finish.
            MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
        End Try
Finish:
        ' Every GoTo Finish and the normal end arrive here, so the four grids are shown again even
        ' when validation aborted before they were filled.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        DataGridView100.Visible = True
        DataGridView101.Visible = True
        DataGridView103.Visible = True
        DataGridView104.Visible = True
        Try
            ' The secondary grids and their toolbar buttons are cleared and hidden, and
            ' DataGridView1003, hidden earlier in the handler, is shown again. Errors here are
            ' ignored.
            DataGridView13.Rows.Clear()
            DataGridView130.Rows.Clear()
            TabControl3.SelectedIndex = 0
            DataGridView13.Visible = False
            DataGridView130.Visible = False
            ToolStripButton26.Visible = False
            ToolStripSeparator12.Visible = False
            ToolStripButton20.Visible = False
            ToolStripSeparator9.Visible = False
            ToolStripButton19.Visible = False
            ToolStripSeparator8.Visible = False
            ToolStripButton18.Visible = False

            ToolStripSeparator27.Visible = False
            ToolStripButton45.Visible = False

            DataGridView33.Rows.Clear()
            DataGridView33.Visible = False
            ToolStripButton49.Visible = False
            ToolStripSeparator30.Visible = False
            ToolStripButton50.Visible = False

            DataGridView1003.Visible = True
        Catch
        End Try
    End Sub


End Class
