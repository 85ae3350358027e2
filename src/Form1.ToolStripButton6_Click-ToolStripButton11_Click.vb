' Two toolbar handlers of the main form. The first refreshes data from the open drawing in the CAD
' program: it attaches to the running instance named by progIDstr, syncs the scale and coefficient
' between the drawing's custom properties and the form, then starts BackgroundWorker1. While the
' worker runs, ComboBox6 holds a placeholder item, and the first check of the handler reads it to
' refuse a second run. The second handler brings up the База_данных form maximized and minimizes
' this one.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices.Marshal
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.Math
Imports System.Globalization.CultureInfo
Imports System.Text.Encoding

Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        ' ComboBox6 shows this text only between the list reset below and whatever later replaces
        ' the list, so it works as the busy flag for the update.
        If ComboBox6.Text = "Идет обработка файла...!" Then
            MsgBox("Не завершено предыдущее обновление, подождите!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If

        Dim message As String = "Вы уверены, что хотите ОБНОВИТЬ файл???"
        Dim title As String = "Сообщение"
        Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim response As MsgBoxResult = MsgBox(message, style + 32 + TopMostMsg, title)
        ' Only Yes lets the update go on; every other listed result stops here.
        If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
            Exit Sub
        End If

        ToolTip1.SetToolTip(Me.ComboBox6, "Выбор линий!")
        TextBox9.Text = ""
        RichTextBox2.Text = ""

        Try
            ' CancelAsync only asks for a stop, so the worker may still be busy when the start
            ' check further down runs, and then no new run begins.
            If BackgroundWorker1.IsBusy Then
                BackgroundWorker1.CancelAsync()
            End If
        Catch ex As Exception

        End Try

        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject attaches to an already running instance; if none is registered
                ' it throws and the catch below reports that the program is not running.
                AcadApp = GetActiveObject(progIDstr)
                Try
                    ' Errors from the state query are swallowed, so the update goes on when the
                    ' busy state can't be read.
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                AcadApp.Update
                Activdoc = AcadApp.ActiveDocument
                Activdoc0 = AcadApp.ActiveDocument
                AcadApp.Visible = True
                ActName = Activdoc.Name
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD !!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
        End If

        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = GetActiveObject(progIDstr)
                Try
                    If AcadApp.GetState.IsQuiescent = False Then
                        MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                AcadApp.Update
                Activdoc = AcadApp.ActiveDocument
                Activdoc0 = AcadApp.ActiveDocument
                ActName = Activdoc.Name
            Catch ex As Exception
                MsgBox("Не запущен NanoCAD !!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
        End If

        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = GetActiveObject(progIDstr)
                Try
                    If AcadApp.GetAcadState.IsQuiescent = False Then
                        MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                AcadApp.Update
                Activdoc = AcadApp.ActiveDocument
                Activdoc0 = AcadApp.ActiveDocument
                ActName = Activdoc.Name
            Catch ex As Exception
                MsgBox("Не запущен BricsCAD !!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
        End If

        ' MASHMOZHNO is 1 only while the custom properties below are synced and goes back to 0
        ' once both blocks finish.
        MASHMOZHNO = 1
        Try
            Dim s As String = ""
            ' GetCustomByKey fills s by reference. An empty result makes the form's value the
            ' drawing's default; otherwise the drawing's stored value overrides the form.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", s)
            If s = "" Then
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
            Else
                ComboBox14.Text = s

                ' Index maps to scale: 0 gives 10, 1 gives 5, 2 gives 2, 3 gives 1, 4 gives 0.5, 5
                ' gives 0.2. If the stored text matches no item, SelectedIndex is -1 and MASHTAB
                ' keeps its old value.
                If ComboBox14.SelectedIndex = 0 Then MASHTAB = 10
                If ComboBox14.SelectedIndex = 1 Then MASHTAB = 5
                If ComboBox14.SelectedIndex = 2 Then MASHTAB = 2
                If ComboBox14.SelectedIndex = 3 Then MASHTAB = 1
                If ComboBox14.SelectedIndex = 4 Then MASHTAB = 0.5
                If ComboBox14.SelectedIndex = 5 Then MASHTAB = 0.2

            End If
        Catch rb As Exception
            ' A throwing lookup is treated like a missing key, so the property is created from the
            ' form's current text.
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
        End Try

        Try
            Dim s As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", s)
            If s = "" Then
                ' The drawing stores the coefficient with a dot, while the box shows a comma:
                ' "1,5" is written as "1.5", and "1.5" read back shows as "1,5".
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
            Else
                TextBox16.Text = s.Replace(".", ",")
            End If
        Catch add As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
        End Try

        MASHMOZHNO = 0

        Try
            ' The current line name is saved before the list is cleared, because clearing loses
            ' the selection.
            If ComboBox6.Text <> "" And ComboBox6.Text <> Nothing Then
                OLDNameLin = ComboBox6.Text
            Else
                OLDNameLin = ""
            End If

            ' Setting the placeholder item as the only entry and selecting it arms the busy check
            ' at the top of this handler.
            ComboBox6.Items.Clear()
            ComboBox6.Items.Add("Идет обработка файла...!")
            ComboBox6.SelectedIndex = 0


            If Not BackgroundWorker1.IsBusy Then
                BackgroundWorker1.RunWorkerAsync()
            End If
        Catch ex As Exception

        End Try

        Try
            TextBox9.Text = ""
            RichTextBox2.Text = ""
            Label14.Text = "Имя линии (выбор одной линии):"
            ' The line counter is reset together with the cleared outputs before new results
            ' arrive.
            linii = 0
        Catch ex As Exception
        End Try

        Try
            ' Each program gets its own refresh command: one selects everything and updates
            ' fields, the other two regenerate the drawing with a localized or English command
            ' name.
            If progIDstr = "AutoCAD.Application" Then
                Try
                    Activdoc.SendCommand("_ai_selall" & vbCr)
                    Activdoc.SendCommand("_UPDATEFIELD " & vbCr)
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "NanoCAD.Application" Then
                Try
                    Dim txtregen As String = "РЕГЕН "
                    Activdoc.SendCommand(txtregen & vbCr)
                Catch ex As Exception
                End Try
            End If

            If progIDstr = "BricscadApp.AcadApplication" Then
                Try
                    Dim txtregen As String = "REGEN "
                    Activdoc.SendCommand(txtregen & vbCr)
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
        End Try

        Try
            ' Next with equal bounds returns that bound, so the toast always gets 2000 and a
            ' height of 100. It appears once the worker is started, not when it finishes.
            Dim TF As New ToastForm(rng.Next(2000, 2000), "Файл обновлен!!!")
            TF.Height = rng.Next(100, 100)
            TF.Show()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click
        Try
            ' Switches to the first tab before the other form takes over; a failure here doesn't
            ' stop the switch.
            TabControl1.SelectedIndex = 0
        Catch ex As Exception
        End Try
        Try
            База_данных.Show()
            База_данных.MENIAEM = 0

            База_данных.WindowState = FormWindowState.Maximized
            ' This form is minimized after База_данных is shown maximized with MENIAEM set to 0;
            ' any error is silently ignored.
            Me.WindowState = FormWindowState.Minimized
        Catch ex As Exception
        End Try
    End Sub

End Class
