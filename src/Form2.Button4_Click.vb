' Runs a calculation for the active drawing when Button4 is pressed, in one of two modes picked by
' the text on Button17. In one mode it handles a single line named in ComboBox10, limited to a
' section typed in TextBox100 and TextBox200 unless CheckBox2 is checked. In the other it handles
' every line checked in CheckedListBox1. The handler checks the input, asks for confirmation,
' clears the result grids, the toolbar combo box and masdop1, then calls Zapolnenie10 for each
' line and gathers what it reports into one message. Each GoTo and the normal end reach the Konec
' label, which restores the grids, progress bar and toolbar buttons.
#Region "Imports directives"
Imports System
Imports System.Text
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.IO.File
Imports System.IO.StreamReader
Imports System.Runtime.InteropServices
Imports System.Math
Imports System.Linq
#End Region

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Button4_Click hides, clears, retitles or re-shows these controls around a run;
    ''' DataGridView1003 is hidden before the calculation and shown again at Konec.
    ''' </summary>
    Friend WithEvents ToolStripButton45 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TextBox72 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1003 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripButton49 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton50 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridView33 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2R As System.Windows.Forms.DataGridView

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        ' When the MOZHNO99 flag of Первоначальная is 1, nothing is calculated, but the cleanup at
        ' Konec still runs.
        If Первоначальная.MOZHNO99 = 1 Then
            GoTo Konec
        End If
        Dim o As Integer = 0    'Менять в зависимости от вида замера
        ' The handler reads o after this call and returns at once when it is 1; that return skips
        ' Konec, so the form is left exactly as it was.
        Form1.FunCADminus(o, AcadApp)
        If o = 1 Then
            Exit Sub
        End If
        Dim alarmMsg, alarmTitle As String
        Dim MYTYPE As MsgBoxStyle
        Dim Response As MsgBoxResult
        Try
            ' Activating the document also checks that it is still open; on any failure the form
            ' caption, with its prefix removed, names the closed file.
            Activdoc.Activate()
        Catch ex As System.Exception
            Dim ALORM As String = "Файл: " + Me.Text.Replace("Расчеты для файла: ", "") + " - ЗАКРЫТ!!!"
            MsgBox(ALORM, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo Konec
        End Try
        ' Section names, sort keys and the DataGridView2R rows are reset before every run; RAZDEL
        ' and RAZDELV are cleared again at Konec.
        RAZDEL = ""
        RAZDELV = ""
        RAZDELgot = ""
        RAZDELVgot = ""
        SORT2 = "0"
        SORTV2 = "0"
        DataGridView2R.RowCount = 0
        ToolStripButton74.Visible = False
        ToolStripButton75.Visible = False
        Try
            ' A failure while setting the scale is ignored, so the calculation still goes ahead.
            Form1.FunMASHTAB(Activdoc)
        Catch ex As System.Exception
        End Try
        ' With this text on Button17 the single line from ComboBox10 is processed, so its name is
        ' required.
        If Button17.Text = "Выбрать несколько линий" Then
            If ComboBox10.Text = "" Then
                MsgBox("Выбери ИМЯ линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Konec
            End If

            ' Section bounds are required only when CheckBox2 is unchecked.
            If CheckBox2.Checked = False Then 'не ищем участок для дальнейшей расстановки опор
                Try
                    If TextBox100.Text = "" Or TextBox200.Text = "" Then
                        MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo Konec
                    End If
                    Try
                        Dim NACH As Double = 0
                        Dim KON As Double = 0
                        Dim Inn As String = TextBox100.Text
                        ' Each run of digits in the text becomes one element of Str, and the
                        ' number of elements picks the weights below. For example, "12-345" gives
                        ' two and NACH = 12*100000 + 345 = 1200345, while "1-2-3" gives three and
                        ' 1*100000 + 2*1000 + 3 = 102003. Text with no digits leaves NACH at 0.
                        Dim Str() As String = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(Inn, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                        If Str.Length = 1 Then
                            NACH = CDbl(Str(0)) * 100000
                        End If
                        If Str.Length = 2 Then
                            NACH = CDbl(Str(0)) * 100000 + CDbl(Str(1))
                        End If
                        If Str.Length = 3 Then
                            NACH = CDbl(Str(0)) * 100000 + CDbl(Str(1)) * 1000 + CDbl(Str(2))
                        End If
                        If Str.Length = 4 Then
                            ' From the fourth element on, each element is divided by a further
                            ' 1000, so "1-2-3-4" gives 102003.004.
                            NACH = CDbl(Str(0)) * 100000 + CDbl(Str(1)) * 1000 + CDbl(Str(2)) + CDbl(Str(3)) / 1000
                        End If
                        If Str.Length = 5 Then
                            NACH = CDbl(Str(0)) * 100000 + CDbl(Str(1)) * 1000 + CDbl(Str(2)) + CDbl(Str(3)) / 1000 + CDbl(Str(4)) / 1000000
                        End If
                        If Str.Length = 6 Then
                            NACH = CDbl(Str(0)) * 100000 + CDbl(Str(1)) * 1000 + CDbl(Str(2)) + CDbl(Str(3)) / 1000 + CDbl(Str(4)) / 1000000 + CDbl(Str(5)) / 1000000000
                        End If
                        ' More than six digit groups cannot be weighted and end the run at Konec.
                        If Str.Length > 6 Then
                            MsgBox("Некорректный номер!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Konec
                        End If

                        Inn = TextBox200.Text
                        ' The end of the section is parsed with the same weights into KON.
                        Dim Str2() As String = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(Inn, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                        If Str2.Length = 1 Then
                            KON = CDbl(Str2(0)) * 100000
                        End If
                        If Str2.Length = 2 Then
                            KON = CDbl(Str2(0)) * 100000 + CDbl(Str2(1))
                        End If
                        If Str2.Length = 3 Then
                            KON = CDbl(Str2(0)) * 100000 + CDbl(Str2(1)) * 1000 + CDbl(Str2(2))
                        End If
                        If Str2.Length = 4 Then
                            KON = CDbl(Str2(0)) * 100000 + CDbl(Str2(1)) * 1000 + CDbl(Str2(2)) + CDbl(Str2(3)) / 1000
                        End If
                        If Str2.Length = 5 Then
                            KON = CDbl(Str2(0)) * 100000 + CDbl(Str2(1)) * 1000 + CDbl(Str2(2)) + CDbl(Str2(3)) / 1000 + CDbl(Str2(4)) / 1000000
                        End If
                        If Str2.Length = 6 Then
                            KON = CDbl(Str2(0)) * 100000 + CDbl(Str2(1)) * 1000 + CDbl(Str2(2)) + CDbl(Str2(3)) / 1000 + CDbl(Str2(4)) / 1000000 + CDbl(Str2(5)) / 1000000000
                        End If
                        If Str2.Length > 6 Then
                            MsgBox("Некорректный номер!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Konec
                        End If

                        ' Equal bounds pass; only a start beyond the end is rejected. The inner
                        ' Catch drops any error silently, so a failed conversion skips this
                        ' comparison and the run continues.
                        If NACH > KON Then
                            MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Konec
                        End If
                    Catch ex As System.Exception
                    End Try
                Catch ex As System.Exception
                    MsgBox("Не выбран УЧАСТОК трассы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End Try
            End If
        Else
            ' With an empty list the loop body never runs, so the empty list is checked before the
            ' loop.
            If CheckedListBox1.Items.Count = 0 Then
                MsgBox("Не выбрана линия!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo Konec
            End If
            ' The loop stops at the first checked item; reaching the last index while it is
            ' unchecked means nothing was checked.
            For BBBB As Integer = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(BBBB) = True Then
                    Exit For
                End If
                If BBBB = CheckedListBox1.Items.Count - 1 And CheckedListBox1.GetItemChecked(BBBB) = False Then
                    MsgBox("Не выбрана линия!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If
            Next
        End If

        alarmMsg = "Вы уверены, что хотите ВЫПОЛНИТЬ расчёт???"
        MYTYPE = MsgBoxStyle.YesNoCancel
        alarmTitle = "Сообщение"
        Response = MsgBox(alarmMsg, MYTYPE + MsgBoxStyle.Question + TopMostMsg, alarmTitle)
        ' Only Yes continues; every other answer goes straight to Konec.
        If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
            GoTo Konec
        End If

        Try
            ' Results of the previous run are cleared and hidden before calculating; a failure in
            ' any of these steps is ignored and skips the rest of this block.
            TabControl3.SelectedIndex = 0
            SplitContainer9.Panel2Collapsed = True
            DataGridView10.Rows.Clear()
            DataGridView100.Rows.Clear()
            DataGridView101.Rows.Clear()
            DataGridView103.Rows.Clear()
            DataGridView104.Rows.Clear()
            DataGridView100.Visible = False
            DataGridView101.Visible = False
            DataGridView103.Visible = False
            DataGridView104.Visible = False
            DataGridView10.Visible = False
            DataGridView13.Visible = False
            DataGridView130.Visible = False
            DataGridView33.Visible = False
            TextBox25.Text = "Спецификация"
            TextBox72.Text = "Ведомость объёмов работ"
            DataGridView1003.Rows.Clear()
            DataGridView1003.Visible = False
        Catch ex As System.Exception
        End Try

        ' The combo box starts empty here; the later SelectedIndex = 0 succeeds only if processing
        ' the lines adds entries, and its error is dropped otherwise.
        ToolStripComboBox1.Items.Clear()
        Try
            ' masdop1 is blanked over 21 × 101 × 2 slots; if the array is smaller, the
            ' out-of-range error ends the clearing silently and leaves the remaining slots as they
            ' were.
            For i As Integer = 0 To 20
                For j As Integer = 0 To 100
                    For k As Integer = 0 To 1
                        masdop1(i, j, k) = ""
                    Next
                Next
            Next
        Catch ex As System.Exception
        End Try

        Dim z As Integer = 0
        Dim NAMELINE As String = ""
        Dim SPISOKOSHIB As String = ""
        Try
            ' This test compares against a different text from the one used during validation, so
            ' the two steps pair up only when Button17 shows one of those two texts.
            If Button17.Text = "Выбрать участок линии" Then
                For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(i) = True Then
                        ' z and NAMELINE are reset for every line because they are read after the
                        ' call. With z 0 and no text, the line is reported as having no poles.
                        ' With text and z 1, only the text is added. With text and z 0, both are
                        ' added. With z 1 and no text, nothing is added and the line counts as a
                        ' success.
                        z = 0
                        NAMELINE = ""
                        Zapolnenie10(CheckedListBox1.Items(i), z, NAMELINE)
                        If z = 0 And NAMELINE = "" Then
                            SPISOKOSHIB = SPISOKOSHIB + "На линии: " + CheckedListBox1.Items(i) + "- нет опор!" + vbCr
                        End If
                        If NAMELINE <> "" And z = 1 Then
                            SPISOKOSHIB = SPISOKOSHIB + NAMELINE + Chr(13)
                        End If
                        If NAMELINE <> "" And z = 0 Then
                            SPISOKOSHIB = SPISOKOSHIB + "На линии: " + CheckedListBox1.Items(i) + "- нет опор!" + vbCr
                            SPISOKOSHIB = SPISOKOSHIB + NAMELINE + Chr(13)
                        End If
                    End If
                Next

                ' The progress bar is stepped 101 times only after all lines are done, not once
                ' per line.
                For ii As Integer = 0 To 100
                    ToolStripProgressBar1.PerformStep()
                Next

                If SPISOKOSHIB = "" Then
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                Else
                    ' Any collected message replaces the success notice and brings DataGridView10
                    ' into view.
                    MsgBox(SPISOKOSHIB, MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    DataGridView10.Visible = True
                End If

                Try
                    ToolStripComboBox1.SelectedItem = Nothing
                    ' Selects the first entry; the error raised when the combo box is empty is
                    ' dropped.
                    ToolStripComboBox1.SelectedIndex = 0
                Catch ex As System.Exception
                End Try
            Else
                z = 0
                NAMELINE = ""
                ' The single line uses the same mapping of z and NAMELINE to messages, worded as
                ' "нет таких опор".
                Zapolnenie10(ComboBox10.Text, z, NAMELINE)
                If z = 0 And NAMELINE = "" Then
                    SPISOKOSHIB = SPISOKOSHIB + "На линии: " + ComboBox10.Text + "- нет таких опор!" + Chr(13)
                End If
                If NAMELINE <> "" And z = 1 Then
                    SPISOKOSHIB = SPISOKOSHIB + NAMELINE + Chr(13)
                End If
                If NAMELINE <> "" And z = 0 Then
                    SPISOKOSHIB = SPISOKOSHIB + "На линии: " + ComboBox10.Text + "- нет таких опор!" + Chr(13)
                    SPISOKOSHIB = SPISOKOSHIB + NAMELINE + Chr(13)
                End If

                For ii As Integer = 0 To 100
                    ToolStripProgressBar1.PerformStep()
                Next
                ' The grids are shown and their selection is cleared so that no row starts
                ' highlighted.
                DataGridView100.Visible = True
                DataGridView101.Visible = True
                DataGridView103.Visible = True
                DataGridView104.Visible = True
                DataGridView100.CurrentCell = Nothing
                DataGridView101.CurrentCell = Nothing
                DataGridView100.ClearSelection()
                DataGridView101.ClearSelection()
                If SPISOKOSHIB = "" Then
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                Else
                    MsgBox(SPISOKOSHIB, MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    DataGridView10.Visible = True
                End If
                Try
                    ToolStripComboBox1.SelectedItem = Nothing
                    ToolStripComboBox1.SelectedIndex = 0
                Catch ex As System.Exception
                End Try
            End If
        Catch ex As System.Exception
            ' An error not handled inside the processing is shown by its message, after which
            ' cleanup runs at Konec.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try

' Reached by every GoTo above and by the normal end; everything here restores the form for the
' next run whatever happened before.
Konec:
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        DataGridView100.Visible = True
        DataGridView101.Visible = True
        DataGridView103.Visible = True
        DataGridView104.Visible = True
        Try
            ' Section names are cleared again so the next run starts from empty, and the side
            ' grids and toolbar buttons are hidden; an error here skips the remaining steps of
            ' this block.
            RAZDEL = ""
            RAZDELV = ""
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
            ' DataGridView1003, hidden at the start of the calculation, is shown again.
            DataGridView1003.Visible = True
        Catch ex As System.Exception
        End Try
    End Sub

End Class
