' Part of a form that refreshes data from a running CAD application on request, opens a project
' list dialog and pins a tab control to one tab. The refresh handler asks the user to confirm and
' cancels any running BackgroundWorker1. It then attaches through COM to the instance named by the
' shared progIDstr, stops if that instance reports it is busy, reads a scale property from the
' active drawing into MASHTAB, clears the lists and grids and starts BackgroundWorker1.
' ToolStripLabel3's text acts as shared state: it blocks a second refresh while the processing
' text is shown, and it tells the start step whether attaching failed.
Imports System.Runtime.InteropServices

Partial Public Class Исполнительная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 4096 is the value of MsgBoxStyle.SystemModal, so adding it to the confirmation style makes
    ''' that box system-modal like the error boxes.
    ''' </summary>
    Const TopMostMsg = 4096


    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click

        ' Re-entry guard: this is the same status text the handler sets just before starting the
        ' worker, so a second click is refused while that text is still shown.
        If ToolStripLabel3.Text = "Идет обработка файла...!" Then
            Dim mytitle2 As String
            Dim mystyle2 As MsgBoxStyle
            Dim Response2 As MsgBoxResult
            Dim mymessage2 As String
            mymessage2 = "Не завершено предыдущее обновление, подождите!!!"
            mystyle2 = MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal
            mytitle2 = "Ошибка"
            Response2 = MsgBox(mymessage2, mystyle2, mytitle2)
            Exit Sub
        End If

        Dim mymessage As String
        Dim mystyle As MsgBoxStyle
        Dim mytitle As String
        Dim Response As MsgBoxResult
        mymessage = "Вы уверены, что хотите ОБНОВИТЬ файл???"
        mystyle = MsgBoxStyle.YesNoCancel
        mytitle = "Сообщение"
        Response = MsgBox(mymessage, mystyle + MsgBoxStyle.Question + TopMostMsg, mytitle)
        ' Only Yes continues; every other result leaves without touching the worker, the label or
        ' the lists.
        If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
            Exit Sub
        End If
        Try
            ' CancelAsync only requests cancellation, so the worker may still be busy when the
            ' start step checks IsBusy, and then no new run is started.
            If BackgroundWorker1.IsBusy Then
                BackgroundWorker1.CancelAsync()
            End If
        Catch ex As Exception
        End Try

        ' Clearing the label matters because the start step decides whether to run by looking for
        ' the not-running texts written in the attach failure handler below.
        ToolStripLabel3.Text = ""
        '=====================AutoCAD===============================
        If progIDstr = ("AutoCAD.Application") Then
            Try
                ' GetActiveObject attaches to an already running instance and throws if none is
                ' registered, which lands in the outer Catch and shows the not-running error.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Try
                    ' If the instance reports it is not quiescent, for example while a command is
                    ' active, the refresh is abandoned; any exception from the state query itself
                    ' is swallowed and the refresh goes on.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        Dim mymessage2 As String
                        Dim mystyle2 As MsgBoxStyle
                        Dim mytitle2 As String
                        Dim Response2 As MsgBoxResult
                        mymessage2 = "AutoCAD занят!!!"
                        mystyle2 = MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal
                        mytitle2 = "Ошибка"
                        Response2 = MsgBox(mymessage2, mystyle2, mytitle2)
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                AcadApp.Update
                Activdoc = AcadApp.ActiveDocument
                ' Only this branch makes the application window visible.
                AcadApp.Visible = True
            Catch ex As Exception
                Dim mymessage2 As String
                Dim mystyle2 As MsgBoxStyle
                Dim mytitle2 As String
                Dim Response2 As MsgBoxResult
                mymessage2 = "Не запущен AutoCAD !!!"
                mystyle2 = MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal
                mytitle2 = "Ошибка"
                Response2 = MsgBox(mymessage2, mystyle2, mytitle2)
                Exit Sub
            End Try
        End If
        '===========================NanoCAD=============================
        If progIDstr = ("NanoCAD.Application") Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Try
                    ' This branch queries GetState rather than GetAcadState; the busy and failure
                    ' handling is otherwise the same as the branch above.
                    If AcadApp.GetState.IsQuiescent = False Then
                        Dim mymessage2 As String
                        Dim mystyle2 As MsgBoxStyle
                        Dim mytitle2 As String
                        Dim Response2 As MsgBoxResult
                        mymessage2 = "NanoCAD занят!!!"
                        mystyle2 = MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal
                        mytitle2 = "Ошибка"
                        Response2 = MsgBox(mymessage2, mystyle2, mytitle2)
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                AcadApp.Update
                Activdoc = AcadApp.ActiveDocument
            Catch ex As Exception
                Dim mymessage2 As String
                Dim mystyle2 As MsgBoxStyle
                Dim mytitle2 As String
                Dim Response2 As MsgBoxResult
                mymessage2 = "Не запущен NanoCAD !!!"
                mystyle2 = MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal
                mytitle2 = "Ошибка"
                Response2 = MsgBox(mymessage2, mystyle2, mytitle2)
                Exit Sub
            End Try
        End If
        '===========================BricsCAD=============================
        If progIDstr = ("BricscadApp.AcadApplication") Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        Dim mymessage2 As String
                        Dim mystyle2 As MsgBoxStyle
                        Dim mytitle2 As String
                        Dim Response2 As MsgBoxResult
                        mymessage2 = "BricsCAD занят!!!"
                        mystyle2 = MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal
                        mytitle2 = "Ошибка"
                        Response2 = MsgBox(mymessage2, mystyle2, mytitle2)
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                AcadApp.Update
                Activdoc = AcadApp.ActiveDocument
            Catch ex As Exception
                Dim mymessage2 As String
                Dim mystyle2 As MsgBoxStyle
                Dim mytitle2 As String
                Dim Response2 As MsgBoxResult
                mymessage2 = "Не запущен BricsCAD !!!"
                mystyle2 = MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal
                mytitle2 = "Ошибка"
                Response2 = MsgBox(mymessage2, mystyle2, mytitle2)
                Exit Sub
            End Try
        End If

        Try
            ' A second attach runs for every progIDstr, including values that match none of the
            ' three branches above, and its failure only sets a status text instead of showing a
            ' box.
            AcadApp = Marshal.GetActiveObject(progIDstr)
            Activdoc = AcadApp.ActiveDocument
            Try
                Dim winkel As String = ""
                ' The custom drawing property is read into winkel and put into the combo box; when
                ' that text matches an item, SelectedIndex picks the scale, otherwise
                ' SelectedIndex stays -1 and MASHTAB keeps its earlier value.
                Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", winkel)
                ComboBox14.Text = winkel
                ' Index to scale: 0→10, 1→5, 2→2, 3→1, 4→0.5, 5→0.2; for example a property
                ' matching the fifth item (index 4) sets MASHTAB to 0.5.
                If ComboBox14.SelectedIndex = 0 Then
                    MASHTAB = 10
                End If
                If ComboBox14.SelectedIndex = 1 Then
                    MASHTAB = 5
                End If
                If ComboBox14.SelectedIndex = 2 Then
                    MASHTAB = 2
                End If
                If ComboBox14.SelectedIndex = 3 Then
                    MASHTAB = 1
                End If
                If ComboBox14.SelectedIndex = 4 Then
                    MASHTAB = 0.5
                End If
                If ComboBox14.SelectedIndex = 5 Then
                    MASHTAB = 0.2
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            If progIDstr = ("AutoCAD.Application") Then
                ToolStripLabel3.Text = "Не запущен AutoCAD!!!"
            End If
            If progIDstr = ("NanoCAD.Application") Then
                ToolStripLabel3.Text = "Не запущен NanoCAD!!!"
            End If
            If progIDstr = ("BricscadApp.AcadApplication") Then
                ToolStripLabel3.Text = "Не запущен BricsCAD!!!"
            End If

        End Try

        Try
            ' Both lists and both grids are emptied on every confirmed refresh, even when
            ' attaching failed and the worker is not started.
            CheckedListBox1.Items.Clear()
            Me.DataGridView5.Rows.Clear()
            CheckedListBox2.Items.Clear()
            Me.DataGridView50.Rows.Clear()

            ' The worker starts only if none of the not-running texts was written, and the
            ' processing text set here is what the guard at the top of this handler checks.
            If ToolStripLabel3.Text <> "Не запущен AutoCAD!!!" And ToolStripLabel3.Text <> "Не запущен NanoCAD!!!" And ToolStripLabel3.Text <> "Не запущен BricsCAD!!!" Then
                Me.ToolStripLabel3.Text = "Идет обработка файла...!"
                If Not BackgroundWorker1.IsBusy Then
                    BackgroundWorker1.RunWorkerAsync()
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            '========================= красивое всплывающее сообщение ======================================
            Dim notification As New ToastForm(rng.Next(2000, 2000), "Файл обновлён!!!") With {.Height = rng.Next(100, 100)}
            notification.Show()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Try
            ' For a String, comparing with Nothing in VB is also true for an empty string, so both
            ' tests reject the same values.
            If put = "" Or put = Nothing Then
                Dim mymessage2 As String
                Dim mystyle2 As MsgBoxStyle
                Dim mytitle2 As String
                Dim Response2 As MsgBoxResult
                mymessage2 = "НЕ открыт ПРОЕКТ!!!"
                mystyle2 = MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal
                mytitle2 = "Ошибка"
                Response2 = MsgBox(mymessage2, mystyle2, mytitle2)
                Exit Sub
            End If
            Исполнительная_список.ShowDialog(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TabControl3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl3.SelectedIndexChanged
        Try
            ' Any tab the user picks is immediately replaced by index VIBORdoc - 1, e.g. VIBORdoc
            ' 2 forces the second tab; any exception from an invalid index is ignored.
            TabControl3.SelectedIndex = VIBORdoc - 1
        Catch ex As Exception
        End Try

    End Sub


End Class
