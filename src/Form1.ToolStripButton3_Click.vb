' Handles a toolbar button that selects, in a running AutoCAD, NanoCAD or BricsCAD drawing, the
' rows of named lines whose column 7 is "Магистральная линия", then zooms to them. The drawing is
' reached over COM through progIDstr, AcadApp and Activdoc, and the form state is checked before
' the user is asked to confirm. Each name in Namelinii, split on "^", is read row by row from
' DataGridView10, which is filled or reused depending on the shared flag OKOF. Handles and a
' bounding box are built from the rows that match and are then sent to the CAD selection. Every
' exit goes through metka3, which restores the toolbar and the progress bar.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.String

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each failed check shows a message and jumps to metka3, so later steps can assume the CAD
    ''' connection, the line choice and the range input are all valid.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click
        Dim s As Integer
        If progIDstr = "AutoCAD.Application" Then
            ' GetActiveObject only attaches to an instance that is already running. If none is
            ' running it throws, and the catch reports that the program is not started.
            Try : AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka3
            End Try
            Try
                ' IsQuiescent is False while a command is active, and COM calls into a busy
                ' drawing could fail. AutoCAD and BricsCAD expose this through GetAcadState, while
                ' NanoCAD uses GetState.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka3
                End If
            Catch ex As Exception
            End Try
        End If
        If progIDstr = "NanoCAD.Application" Then
            Try : AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka3
            End Try
            Try
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka3
                End If
            Catch ex As Exception
            End Try
        End If
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try : AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka3
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka3
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            ' While the Линии form is visible, the list of lines has not been confirmed yet, so
            ' the run stops.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka3
            End If
        Catch ex As Exception
        End Try
        Try
            ' linii = 0 is single-line mode, which needs a name in ComboBox6. Mode 1 with several
            ' lines cannot use the span-between-supports option RadioButton2.
            If (ComboBox6.Text = "" And linii = 0) Then MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka3
            If (linii = 1 And RadioButton2.Checked = True) Then MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka3
        Catch ex As Exception
        End Try
        Try
            ' A red status label marks that the active drawing differs from ActName, the file the
            ' grid data was taken from.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & Chr(13) & "Активируйте: " & ActName & Chr(13) & "или обновите файл", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka3
            End If
        Catch ex As Exception
        End Try
        If RadioButton2.Checked = True And (TextBox7.Text = "" And TextBox8.Text = "") Then
            MsgBox("Введи НОМЕРА опор участка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka3
        End If
        If RadioButton4.Checked = True Then
            Try
                MsgBox("Выделить выделенное НЕЛЬЗЯ!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : GoTo metka3
            Catch ex As Exception
            End Try
        End If
        ' Only a Yes answer continues. No, Cancel, Abort and Ignore all leave through metka3.
        Dim yInt = MsgBox("Вы уверены, что хотите ВЫДЕЛИТЬ участок???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
        If yInt = vbNo Or yInt = vbCancel Or yInt = MsgBoxResult.Abort Or yInt = MsgBoxResult.Ignore Then GoTo metka3
        If progIDstr = "NanoCAD.Application" Then
            Try
                ' Clears NanoCAD's previous selection before the loop below highlights new objects
                ' one by one.
                Activdoc.SendCommand("UnSelectAll" + vbCr)
            Catch ex As Exception
            End Try
        End If
        ' s = 1 turns on range filtering by the packed number in column 38. Only RadioButton2 in
        ' single-line mode sets it.
        s = 0 ' признак интервальной выборки
        Dim otInteg As Integer
        Dim doInteg As Integer
        otInteg = 0
        doInteg = 0
        Try
            If RadioButton2.Checked = True And linii = 0 Then
                s = 1
                Dim st As String
                st = ""
                If TextBox7.Text = "" Then
                    otInteg = 0
                Else
                    st = TextBox7.Text
                    ' The pattern picks out runs of digits, and up to three runs are packed into
                    ' one integer. For example "12" gives 1200000, "12 3" gives 1200003 and "12 3
                    ' 4" gives 1200000+3000+4 = 1203004. With no digits or more than three runs,
                    ' the value stays 0.
                    Dim SSS() As String = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(st, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If SSS.Length = 1 Then otInteg = SSS(0) * 100000
                    If SSS.Length = 2 Then otInteg = SSS(0) * 100000 + SSS(1)
                    If SSS.Length = 3 Then otInteg = SSS(0) * 100000 + SSS(1) * 1000 + SSS(2)
                End If
                If TextBox8.Text = "" Then
                    ' An empty upper bound becomes 100000000, which is above any value the packing
                    ' can give when the first number is below 1000.
                    doInteg = 100000000
                Else
                    st = TextBox8.Text
                    Dim SSS() As String = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(st, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If SSS.Length = 1 Then doInteg = SSS(0) * 100000
                    If SSS.Length = 2 Then doInteg = SSS(0) * 100000 + SSS(1)
                    If SSS.Length = 3 Then doInteg = SSS(0) * 100000 + SSS(1) * 1000 + SSS(2)
                End If
            End If
        Catch
        End Try
        Dim VIDELENIELINIYA As Integer ' признак того, что выделена линия
        Dim KOORDIOKOFWORD As String
        Dim koordinatixQ(2) As Double
        Dim koordinatixW(2) As Double
        Dim xQM As Double
        Dim yQM As Double
        Dim xWM As Double
        Dim yWM As Double
        VIDELENIELINIYA = 0
        KOORDIOKOFWORD = ""
        ' The minimums start very high and the maximums very low, so the first point read replaces
        ' both. They are not reset per line, so the final box covers every line found.
        xQM = 1000000000
        yQM = 1000000000
        xWM = -100000000
        yWM = -100000000
        Dim BufSelect1
        Dim SelectOpory
        If RadioButton4.Checked Then
            Try
                Dim oProc = New Process
                ' Brings the CAD main window to the front so the user can pick on screen.
                ' GetProcessesByName(...)(0) throws when no such process exists, and the catch
                ' ignores that. For NanoCAD, "ncad" is tried first and then "nano".
                If progIDstr = "AutoCAD.Application" Then oProc = Process.GetProcessesByName("acad")(0)
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        oProc = Process.GetProcessesByName("ncad")(0)
                    Catch exep As Exception
                        oProc = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then oProc = Process.GetProcessesByName("bricscad")(0)
                SetForegroundWindow(oProc.MainWindowHandle)
            Catch ex As Exception
            End Try
            Try : MsgBox("Выберите опоры в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch
            End Try
            Dim FilterType() As Short
            Dim FilterData() As Object
            BufSelect1 = Nothing
            Try
                Dim bufColl = Activdoc.SelectionSets
                For Each ss In bufColl
                    ' SelectionSets.Add raises an error if the name already exists, so an old set
                    ' with this name is deleted first.
                    If ss.Name = "Brirolio72" Then ss.Delete() : Exit For
                Next
                FilterType = New Short(0) {}
                FilterData = New Object(0) {}
                ' DXF group code 0 filters by object type, so on-screen picking accepts only block
                ' references ("insert").
                FilterType(0) = 0
                FilterData(0) = "insert"
                SelectOpory = Activdoc.SelectionSets.Add("Brirolio72")
                SelectOpory.SelectOnScreen(FilterType, FilterData)
                If SelectOpory.Count = 0 Then MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : GoTo metka3
            Catch ex As Exception
                GoTo metka3
            End Try
        End If
        Try
            If Namelinii <> "" Then
                Dim CCC() As String = Namelinii.Split(New Char() {"^"c})
                For jj = 0 To CCC.Length - 1
                    Dim OKOFsovpad As Integer
                    Dim Uzel11 As String
                    Dim LINIYASOVPAD As Integer
                    Dim KOORDINATI1 As String
                    OKOFsovpad = 0
                    Uzel11 = ""
                    LINIYASOVPAD = 0
                    KOORDINATI1 = ""
                    Try
                        ' While OKOF is 0, the grid is loaded through MASSIVVIBPAM (with the
                        ' picked objects) or MASSIVPAM (by name alone), and OKOF becomes 1. When
                        ' OKOF is already 1, the existing rows are reused. In that case the
                        ' progress bar is sized to the row count and the toolbar buttons are
                        ' hidden until metka3 shows them again.
                        If OKOF = 0 Then
                            If RadioButton4.Checked Then
                                Try
                                    MASSIVVIBPAM(CCC(jj), SelectOpory)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(CCC(jj))
                                Catch ex As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else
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
                        ' Values in column 3 that occur more than once are collected, padded with
                        ' spaces so that Contains matches whole values. For example, the values 1,
                        ' 2, 1 give " 1 ". The last row is never the outer index because it has
                        ' nothing after it to compare against.
                        For kk = 0 To DataGridView10.RowCount - 2
                            If Not Uzel11.Contains(" " + DataGridView10.Item(3, kk).Value + " ") Then
                                For kk1 = kk + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, kk).Value = DataGridView10.Item(3, kk1).Value Then
                                        Uzel11 = Uzel11 + " " + DataGridView10.Item(3, kk).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If Uzel11 <> "" Then
                            Uzel11 = "На трассе: " + CCC(jj) + "-одинаковые опоры №:" + Uzel11
                            yInt = MsgBox(Uzel11 + Chr(13) + "Продолжить???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
                            ' Declining skips this line's collection and goes to metka2, but the
                            ' loop still moves on to the next name.
                            If yInt = vbNo Or yInt = vbCancel Or yInt = MsgBoxResult.Abort Or yInt = MsgBoxResult.Ignore Then GoTo metka2
                        End If
                    Catch ex As Exception
                    End Try
                    If DataGridView10.RowCount <> 0 Then
                        For k = 0 To DataGridView10.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim ppp As Integer
                            ppp = 0
                            ' In range mode, rows whose column 3 holds "-//-" are left out, and
                            ' other rows are kept only when column 38 lies inside
                            ' otInteg..doInteg, both ends included. Without range mode, every row
                            ' passes.
                            If s = 1 Then
                                If DataGridView10.Item(3, k).Value <> "-//-" Then
                                    If (otInteg <= DataGridView10.Item(38, k).Value) And (doInteg >= DataGridView10.Item(38, k).Value) Then ppp = 1
                                End If
                            Else
                                ppp = 1
                            End If
                            If ppp = 1 Then
                                If DataGridView10.Item(7, k).Value = "Магистральная линия" Then
                                    Dim bu4 As Object
                                    bu4 = Nothing
                                    ' Column 11 holds a point, and its first two elements are X
                                    ' and Y for the bounding box.
                                    bu4 = DataGridView10.Item(11, k).Value
                                    If bu4(0) > xWM Then xWM = bu4(0)
                                    If bu4(0) < xQM Then xQM = bu4(0)
                                    If bu4(1) > yWM Then yWM = bu4(1)
                                    If bu4(1) < yQM Then yQM = bu4(1)
                                    ' Builds one AutoLISP (handent "handle") expression per row
                                    ' from the handle in column 0. At the _SELECT prompt, each one
                                    ' gives the object with that handle.
                                    KOORDIOKOFWORD = KOORDIOKOFWORD & "(handent """ & DataGridView10.Item(0, k).Value & """)" & vbCr
                                    If progIDstr = "NanoCAD.Application" Then
                                        Dim bfdddd
                                        bfdddd = Nothing
                                        ' NanoCAD is not sent the _SELECT string. Its objects are
                                        ' highlighted here, one at a time, through their handles.
                                        bfdddd = Activdoc.HandleToObject(DataGridView10.Item(0, k).Value)
                                        bfdddd.Highlight(True)
                                    End If
                                    LINIYASOVPAD = 1
                                End If
                            End If
                        Next
                    End If
                    If LINIYASOVPAD = 0 Then
                        MsgBox("НЕ обнаружена линия: " & CCC(jj), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        VIDELENIELINIYA = 1
                        ' If every matching point coincides, the window is widened to a 60 by 60
                        ' square around it. For example, a single point (100,200) gives corners
                        ' (70,170) and (130,230).
                        If xQM <> xWM Or yQM <> yWM Then
                            koordinatixQ(0) = xQM
                            koordinatixQ(1) = yQM
                            koordinatixW(0) = xWM
                            koordinatixW(1) = yWM
                        Else
                            koordinatixQ(0) = xQM - 30
                            koordinatixQ(1) = yQM - 30
                            koordinatixW(0) = koordinatixQ(0) + 60
                            koordinatixW(1) = koordinatixQ(1) + 60
                        End If
                    End If
metka2:
                    ' With picked objects or several lines, the grid is cleared and OKOF is reset
                    ' to 0, so the next name loads its own rows instead of reusing these.
                    If RadioButton4.Checked Or CCC.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If

            ' VIDELENIELINIYA is 1 if at least one name matched a row, and only then are selection
            ' and zoom done.
            If VIDELENIELINIYA = 1 Then
                If progIDstr = "AutoCAD.Application" Then
                    Try
                        Dim bufColl = Activdoc.SelectionSets
                        For Each ss In bufColl
                            If ss.Name = "Brirolio" Then ss.Delete() : Exit For
                        Next
                        Dim FilterType(1) As Short
                        Dim FilterData(1) As Object
                        FilterType = New Short(1) {}
                        FilterData = New Object(1) {}
                        FilterType(0) = 0
                        FilterData(0) = "insert"
                        ' Group code 8 filters by layer, and mode 5 selects from the whole
                        ' drawing. The result is every block reference on the layer named in
                        ' ComboBox6.
                        FilterType(1) = 8
                        FilterData(1) = ComboBox6.Text
                        BufSelect1 = Activdoc.SelectionSets.Add("Brirolio")
                        BufSelect1.Select(5, , , FilterType, FilterData)
                    Catch ex_volt As Exception
                    End Try
                    Try
                        Dim bbbb = Activdoc.GetVariable("PICKADD")
                        ' PICKADD 2 keeps the objects chosen by _SELECT selected after the command
                        ' ends.
                        If bbbb <> 2S Then Activdoc.SetVariable("PICKADD", 2S)
                    Catch ex As Exception
                    End Try
                    ' The handent lines answer the _SELECT prompt one object at a time, and the
                    ' final carriage return ends the prompt.
                    Activdoc.SendCommand("_SELECT" + vbCr + KOORDIOKOFWORD + vbCr)
                End If
                If progIDstr = "NanoCAD.Application" Then
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    ' Two Escape characters cancel any command still running before _SELECT is
                    ' sent. An extra carriage return then closes the prompt.
                    Activdoc.SendCommand(Chr(27) + Chr(27))
                    Activdoc.SendCommand("_SELECT" + vbCr + KOORDIOKOFWORD + vbCr + vbCr)
                End If
                Try
                    ' Corner arrays go in as lower-left and upper-right, with Z left at 0.
                    Activdoc.Application.ZoomWindow(koordinatixQ, koordinatixW)
                Catch
                End Try
                Try
                    ' Next with equal bounds returns that bound, so the toast gets 2000 and a
                    ' height of 100.
                    Dim toast1 = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    toast1.Height = rng.Next(100, 100)
                    toast1.Show()
                Catch
                End Try
            End If
        Catch
        End Try
' Reached on success and on every early exit. It shows the buttons hidden during grid reuse and
' empties the progress bar.
metka3:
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
