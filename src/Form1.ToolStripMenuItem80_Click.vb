' Handles a menu command that places a multileader label for a power-line route in the CAD drawing
' that is already running. It attaches over COM to AutoCAD, NanoCAD or BricsCAD according to
' progIDstr, checks the form state, asks for confirmation and an insertion point, and reads the
' scale and coefficient stored in the drawing's custom properties. For each line name in
' Namelinii, the rows of DataGridView10 are optionally filtered by a support-number range, then
' summed for length and counted. If any line produced rows, a leader showing the name, the first
' and last support, the length and the support count is added on its own layer and the view is
' zoomed to it. Every exit path jumps to label 44, which restores the toolbar and hides the
' progress bar.
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Кнопка (30.5) Выноски для участка"
    ' ToolStripMenuItem80_Click - выноски для участка
    Private Sub ToolStripMenuItem80_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem80.Click

        ' Only one of the three COM branches runs, chosen by progIDstr. GetActiveObject throws
        ' when no instance is registered as running, and that case ends the command through label
        ' 44.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch Pizdec As Exception
                MsgBox("Не запущен AutoCAD!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 44
            End Try
            Try
                ' The command is refused while the CAD application reports that it is not
                ' quiescent. An exception from the state query itself is swallowed, so the command
                ' continues in that case.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 44
                End If
            Catch pizdec As Exception
            End Try
        End If

        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch Pizdec As Exception
                MsgBox("Не запущен NanoCAD!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 44
            End Try
            Try
                ' The NanoCAD branch queries GetState, while the AutoCAD and BricsCAD branches
                ' query GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 44
                End If
            Catch pizdec As Exception
            End Try
        End If

        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch Pizdec As Exception
                MsgBox("Не запущен BricsCAD!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 44
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 44
                End If
            Catch pizdec As Exception
            End Try
        End If

        Try
            ' The command is blocked while the Линии form is still open, so that a pending line
            ' choice is finished first.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 44
            End If
        Catch pizdec As Exception
        End Try

        Try
            If linii = 1 Then
                MsgBox("Только для одной линии!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 44
            End If

            ' In single-line mode a line name must be present in ComboBox6.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 44
            End If

            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 44
            End If
        Catch pizdec As Exception
        End Try

        Try
            ' A red status label is treated as a sign that the active drawing differs from
            ' ActName, and the command stops.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + Chr(13) + "Активируйте: " + ActName + Chr(13) + "или обновите файл", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 44
            End If
        Catch pizdec As Exception
        End Try

        ' Section mode (RadioButton2) needs at least one support number. A missing bound is later
        ' given a default that leaves that end of the range open.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 44
        End If
        Dim Otvet As MsgBoxResult
        Otvet = MsgBox("Вы уверены, что хотите поставить выноску для трассы???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
        ' Only an explicit Yes continues. No, Cancel and any other result end the command.
        If Otvet = vbNo Or Otvet = vbCancel Or Otvet = vbAbort Or Otvet = vbIgnore Then
            GoTo 44
        End If

        Try
            Dim AAAA As New Process
            ' GetProcessesByName(...)(0) throws when no such process exists. For NanoCAD, the
            ' process name "ncad" is tried first and "nano" second. Any failure only skips
            ' bringing the CAD window to the front.
            If progIDstr = "AutoCAD.Application" Then AAAA = Process.GetProcessesByName("acad")(0)
            If progIDstr = "NanoCAD.Application" Then
                Try
                    AAAA = Process.GetProcessesByName("ncad")(0)
                Catch pizdec As Exception
                    AAAA = Process.GetProcessesByName("nano")(0)
                End Try
            End If
            If progIDstr = "BricscadApp.AcadApplication" Then AAAA = Process.GetProcessesByName("bricscad")(0)
            SetForegroundWindow(AAAA.MainWindowHandle)
        Catch pizdec As Exception
        End Try

        Dim BB(2) As Double
        Try
            ' GetPoint returns an X,Y,Z array. Cancelling the prompt throws, which ends the
            ' command. Z is then forced to 0 so the leader lies in the XY plane.
            BB = Activdoc.Utility.GetPoint(Type.Missing, "Укажите точку вставки выноски!")
            BB(2) = 0
        Catch pizdec As Exception
            GoTo 44
        End Try

        ' ----------------------- здесь получаем масштаб схемы ЛЭП
        MASHMOZHNO = 1
        ' MASHMOZHNO is set to 1 only while ComboBox14 and TextBox16 are written from the drawing,
        ' and is cleared afterwards.
        Try
            Dim MASSH As String = ""
            ' When the key is absent, GetCustomByKey throws, and the catch stores the current
            ' combo text under that key instead.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", MASSH)
            ComboBox14.Text = MASSH
            ' The combo index maps to a length divisor: 0→10, 1→5, 2→2, 3→1, 4→0.5, 5→0.2. Any
            ' other index leaves MASHTAB at its previous value.
            If ComboBox14.SelectedIndex = 0 Then MASHTAB = 10
            If ComboBox14.SelectedIndex = 1 Then MASHTAB = 5
            If ComboBox14.SelectedIndex = 2 Then MASHTAB = 2
            If ComboBox14.SelectedIndex = 3 Then MASHTAB = 1
            If ComboBox14.SelectedIndex = 4 Then MASHTAB = 0.5
            If ComboBox14.SelectedIndex = 5 Then MASHTAB = 0.2
        Catch pizdec As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
        End Try

        ' ----------------------- здесь получаем коэффициент удешевления ЛЭП
        Try
            Dim MASSH As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", MASSH)
            ' The coefficient is stored in the drawing with a decimal point and shown in the text
            ' box with a comma. The catch writes it back converted to a point.
            TextBox16.Text = MASSH.Replace(".", ",")
        Catch pizdec As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
        End Try
        MASHMOZHNO = 0

        Dim REGIM_LINII As Integer = 0
        Dim NUMER1 As Integer = 0
        Dim NUMER2 As Integer = 0
        Dim DLINA_REG As Double = 0
        Dim DLINAREGNAME(100, 1) As String
        Dim REGNAMENUM As Integer = 0
        Dim REGNUMER As Integer = 0
        Dim REGDLINA As Double = 0
        Dim IZOLIATOR, PROVOD, TROS, STRIAJKY, ASD As Integer
        IZOLIATOR = 0 : PROVOD = 0 : TROS = 0 : STRIAJKY = 0 : ASD = 0
        Try
            ' The support range applies only in section mode with a single line. REGIM_LINII = 1
            ' switches on the row filter further down.
            If RadioButton2.Checked = True And linii = 0 Then
                REGIM_LINII = 1
                Dim NN1 As String = ""
                If TextBox7.Text = "" Then
                    NUMER1 = 0
                Else
                    NN1 = TextBox7.Text
                    ' Each run of digits becomes one element of aa. For "12/3", aa is {"12","3"}.
                    ' One element gives n×100000, two give a×100000+b, three give
                    ' a×100000+b×1000+c. So "12/3/4" gives 1200000+3000+4 = 1203004. With zero
                    ' elements or more than three, NUMER1 stays 0.
                    Dim aa = (From M As Match In Regex.Matches(NN1, "[0-9]+(\[0-9]+)?") Select M.Groups()(0).Value).ToArray
                    If aa.Length = 1 Then NUMER1 = CDbl(aa(0)) * 100000
                    If aa.Length = 2 Then NUMER1 = CDbl(aa(0)) * 100000 + CDbl(aa(1))
                    If aa.Length = 3 Then NUMER1 = CDbl(aa(0)) * 100000 + CDbl(aa(1)) * 1000 + CDbl(aa(2))
                End If

                If TextBox8.Text = "" Then
                    ' An empty upper bound is set to 100000000, which is larger than any value
                    ' that three parts of the scheme above can usually reach, so the range stays
                    ' open at the top.
                    NUMER2 = 100000000
                Else
                    NN1 = TextBox8.Text
                    Dim aa = (From M As Match In Regex.Matches(NN1, "[0-9]+(\[0-9]+)?") Select M.Groups()(0).Value).ToArray
                    If aa.Length = 1 Then NUMER2 = CDbl(aa(0)) * 100000
                    If aa.Length = 2 Then NUMER2 = CDbl(aa(0)) * 100000 + CDbl(aa(1))
                    If aa.Length = 3 Then NUMER2 = CDbl(aa(0)) * 100000 + CDbl(aa(1)) * 1000 + CDbl(aa(2))
                End If
            End If
        Catch pizdec As Exception
        End Try

        Dim NETUTOCHNITOPOR As Integer = 0
        Dim NUMERLINIITXT As String = ""
        Dim PT1(2) As Double
        Dim PT2(2) As Double
        Dim TTTT1 As Double = 10 ^ 9
        Dim TTTT2 As Double = -1 * 10 ^ 8
        Dim TTTT3 As Double = 10 ^ 9
        Dim TTTT4 As Double = -1 * 10 ^ 8
        Dim ITEMSALL1 = Nothing
        ' In selection mode (RadioButton4), the user picks support blocks on screen, and the
        ' picked set is passed to the loading helper below.
        If RadioButton4.Checked = True Then
            If progIDstr = "NanoCAD.Application" Then ' специально для нанУГОДИЯ
                Try
                    ' On NanoCAD, the current selection is cleared first so that only the new pick
                    ' is used.
                    Activdoc.SendCommand("UnSelectAll" & Chr(13))
                Catch
                End Try
            End If

            Try
                Dim AAAA As New Process
                If progIDstr = "AutoCAD.Application" Then AAAA = Process.GetProcessesByName("acad")(0)
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        AAAA = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        AAAA = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then AAAA = Process.GetProcessesByName("bricscad")(0)
                SetForegroundWindow(AAAA.MainWindowHandle)
            Catch ex As Exception
            End Try
            Try
                MsgBox("Выберите опоры в файле!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
            Catch
            End Try
            Dim SEL5 = Nothing
            Dim ITEMSall As Object
            Try
                ITEMSall = Activdoc.SelectionSets
                ' Adding a selection set whose name already exists fails, so any earlier "Dorlalin"
                ' is deleted first.
                For Each ITEMSALL1 In ITEMSall
                    ' Adding a selection set whose name already exists fails, so any earlier
                    ' "Dorlalin" is deleted first.
                    If ITEMSALL1.Name = "Dorlalin" Then
                        ITEMSALL1.Delete()
                        Exit For
                    End If
                Next
                Dim GruppCodes(0) As Short
                Dim GruppDatas(0) As Object
                ' In the selection filter, group code 0 is the entity type, so only block
                ' references ("insert") can be picked.
                GruppCodes(0) = 0
                GruppDatas(0) = "insert"

                ITEMSALL1 = Activdoc.SelectionSets.Add("Dorlalin")

                ITEMSALL1.SelectOnScreen(GruppCodes, GruppDatas)
                ' An empty pick ends the command with a notice.
                If ITEMSALL1.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo 44
                End If
            Catch pizdec As Exception
                GoTo 44
            End Try
        End If

        Dim GRUPPA As String = ""
        Dim GRUPPANAME As String = ""

        Try
            If Namelinii <> "" Then
                ' Namelinii may hold several line names joined by "^", and each one is processed
                ' in turn.
                Dim REFval1() As String = Namelinii.Split("^")
                For IIIIIIIIIii = 0 To REFval1.Length - 1
                    Dim SIPOPOR As Integer = 0
                    Dim FG As String = ""
                    Dim FF As Integer = 0
                    Dim GG As String = ""
                    Try
                        ' The grid is loaded only when OKOF is 0: from the on-screen selection or
                        ' by line name. OKOF is then set to 1. When OKOF is already 1, the grid's
                        ' current rows are reused, and the progress bar is prepared and the
                        ' toolbar buttons are hidden until label 44.
                        If OKOF = 0 Then
                            If RadioButton4.Checked Then
                                Try
                                    MASSIVVIBPAM(REFval1(IIIIIIIIIii), ITEMSALL1)
                                Catch
                                End Try
                            Else
                                Try
                                    MASSIVPAM(REFval1(IIIIIIIIIii))
                                Catch
                                End Try
                            End If
                            OKOF = 1
                        Else
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Maximum = DataGridView10.RowCount
                            ToolStripProgressBar1.Value = 1
                            ToolStripProgressBar1.Step = 1
                            ToolStripButton1.Visible = False
                            ToolStripButton8.Visible = False
                            ToolStripButton11.Visible = False
                            ToolStripButton12.Visible = False
                            ToolStripButton20.Visible = False
                            ToolStripButton16.Visible = False
                            ToolStripSplitButton6.Visible = False
                            ToolStripButton26.Visible = False
                            ToolStripButton27.Visible = False
                            ToolStripButton2.Visible = False
                            ToolStripSeparator1.Visible = False
                        End If
                    Catch
                    End Try

                    ' ПРОВЕРЯЕМ НА НАЛИЧИЕ ОДИНАКОВЫХ ОПОР
                    Try
                        ' Column 3 holds the support number. Each value is compared with the rows
                        ' below it, and a duplicate is appended once to FG wrapped in spaces, so
                        ' the Contains check skips it on later passes. The outer loop stops at
                        ' RowCount - 2 because the inner loop already reaches the last row.
                        For i = 0 To DataGridView10.RowCount - 2
                            If Not (FG.Contains(" " + DataGridView10.Item(3, i).Value + " ")) Then
                                For K = i + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, i).Value = DataGridView10.Item(3, K).Value Then
                                        FG = FG + " " + DataGridView10.Item(3, i).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If FG <> "" Then
                            FG = "На трассе: " + REFval1(IIIIIIIIIii) + "-одинаковые опоры №:" + FG
                            Otvet = MsgBox(FG + Chr(13) + "Продолжить???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
                            ' Declining jumps to label 33. That skips the counting for this line
                            ' only, while the reset of the grid still runs.
                            If Otvet = vbNo Or Otvet = vbCancel Or Otvet = vbAbort Or Otvet = vbIgnore Then
                                GoTo 33
                            End If

                        End If
                    Catch
                    End Try

                    If DataGridView10.RowCount <> 0 Then
                        For ii = 0 To DataGridView10.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim ZXC As Integer = 0
                            ' In section mode, a row counts only when its support number is not
                            ' "-//-" and its column 38 value lies within NUMER1..NUMER2, inclusive
                            ' at both ends. Outside section mode every row counts.
                            If REGIM_LINII = 1 Then
                                If DataGridView10.Item(3, ii).Value <> "-//-" Then
                                    If NUMER1 <= DataGridView10.Item(38, ii).Value And _
                                            NUMER2 >= DataGridView10.Item(38, ii).Value Then
                                        ZXC = 1
                                    End If
                                End If
                            Else
                                ZXC = 1
                            End If
                            If ZXC = 1 Then
                                Dim OBJEKT = Nothing
                                OBJEKT = DataGridView10.Item(11, ii).Value
                                Dim DLINY = Nothing
                                DLINY = DataGridView10.Item(1, ii).Value
                                Dim ATRIBUTY = Nothing
                                ATRIBUTY = DataGridView10.Item(17, ii).Value
                                ' GRUPPA takes the first counted row's support number, and
                                ' GRUPPANAME is overwritten by each later non-branch row. Together
                                ' they give the range shown in the label.
                                If GRUPPA = "" Then
                                    GRUPPA = DataGridView10.Item(3, ii).Value
                                End If
                                ' Length (the first element of column 1) is summed only for
                                ' main-line rows that are not of type "2. Только опора". In
                                ' section mode the row whose column 38 value equals NUMER2 is left
                                ' out of the sum.
                                If DataGridView10.Item(6, ii).Value <> "2. Только опора" And DataGridView10.Item(7, ii).Value = "Магистральная линия" Then
                                    If REGIM_LINII = 1 Then
                                        If NUMER2 <> DataGridView10.Item(38, ii).Value Then DLINA_REG = DLINA_REG + DLINY(0).value
                                    Else
                                        DLINA_REG = DLINA_REG + DLINY(0).value
                                    End If
                                End If
                                ' Branch rows of both branch types are excluded. Every other
                                ' counted row adds one to IZOLIATOR, which the label prints as the
                                ' number of supports.
                                If DataGridView10.Item(6, ii).Value <> "3. Ответвление" And DataGridView10.Item(6, ii).Value <> "6. Ответвление (без выноски провода)" Then
                                    GRUPPANAME = DataGridView10.Item(3, ii).Value
                                    IZOLIATOR = IZOLIATOR + 1
                                    Dim DIST As String = ""
                                    DIST = DataGridView10.Item(DISTANCE, ii).Value
                                    For jj = 0 To REGNAMENUM
                                        If DLINAREGNAME(jj, 0) = DIST Then
                                            DLINAREGNAME(jj, 1) = CInt(DLINAREGNAME(jj, 1)) + 1
                                            Exit For
                                        End If
                                        If DLINAREGNAME(jj, 0) <> DIST And jj = REGNAMENUM Then
                                            DLINAREGNAME(jj, 0) = DIST
                                            DLINAREGNAME(jj, 1) = "1"
                                            REGNAMENUM = REGNAMENUM + 1
                                            jj = REGNAMENUM
                                        End If
                                    Next
                                    Try
                                        If ATRIBUTY(19).TextString = "0" Or ATRIBUTY(19).TextString = "" Then PROVOD = PROVOD + 1
                                        If ATRIBUTY(19).TextString = "1" Then TROS = TROS + 1
                                        If ATRIBUTY(19).TextString = "2" Then STRIAJKY = STRIAJKY + 1
                                        If ATRIBUTY(19).TextString = "3" Then ASD = ASD + 1
                                    Catch
                                    End Try
                                End If
                                FF = 1
                            End If
                        Next
                    End If
                    ' FF stays 0 when no row of this line passed the filter. Any line that does
                    ' pass sets NETUTOCHNITOPOR, which later enables drawing the leader.
                    If FF = 0 Then
                        MsgBox("НЕ обнаружена линия: " + REFval1(IIIIIIIIIii), vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        NETUTOCHNITOPOR = 1
                    End If
33:
                    ' When supports were picked on screen or several lines are processed, the grid
                    ' is emptied and OKOF is reset. This forces the next line to be loaded fresh
                    ' rather than reusing the previous rows.
                    If RadioButton4.Checked Or REFval1.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
            If NETUTOCHNITOPOR = 1 Then

                Try
                    ' Adding the layer is wrapped in Try, so the case where the layer cannot be
                    ' added is ignored.
                    Dim REFval2 = Activdoc.Layers.Add("Блок_Выноска трассы")
                Catch
                End Try

                Dim ddd = Nothing
                Try

                    ' The six values are two 3D points: the arrow tip at the picked point, and the
                    ' text point offset by +10 in X and +20 in Y.
                    Dim PT3(5) As Double
                    PT3(0) = BB(0)
                    PT3(1) = BB(1)
                    PT3(2) = 0
                    PT3(3) = BB(0) + 10
                    PT3(4) = BB(1) + 20
                    PT3(5) = 0
                    ddd = Activdoc.ModelSpace.AddMLeader(PT3, 0)
                    ddd.Layer = "Блок_Выноска трассы"

                    ' The length is divided by MASHTAB and shown with one decimal. For example, a
                    ' sum of 2500 at MASHTAB 5 is printed as "500.0". Chr(13)+Chr(10) splits the
                    ' label into three lines.
                    ddd.TextString = ComboBox6.Text & " (" & GRUPPA & " - " & GRUPPANAME & "):" + Chr(13) + Chr(10) + "Длина трассы, м - " + Format(DLINA_REG / MASHTAB, "0.0") + Chr(13) + Chr(10) + _
                        "Количество опор, шт. - " & IZOLIATOR

                    AcadApp.Update()
                Catch
                End Try
                Try
                    ' The view is zoomed to a 40 by 60 window centred on the insertion point.
                    PT1(0) = BB(0) - 20
                    PT1(1) = BB(1) - 30
                    PT2(0) = BB(0) + 20
                    PT2(1) = BB(1) + 30
                    Activdoc.Application.ZoomWindow(PT1, PT2)
                Catch
                End Try
                ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Try
                    ' Random.Next with equal bounds returns that bound, so the toast always gets
                    ' 2000 and a height of 100.
                    Dim TOAST7 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    TOAST7.Height = rng.Next(100, 100)
                    TOAST7.Show()
                Catch
                End Try
            End If
        Catch
        End Try

44:
        ' Label 44 is reached both by every early exit and by normal completion. It makes the
        ' buttons hidden during processing visible again and resets the progress bar.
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
    End Sub
#End Region

End Class
