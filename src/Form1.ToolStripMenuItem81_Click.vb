' Handles a menu command that builds a lighting schedule for one or more lines. It first binds to
' the running CAD application named by progIDstr and checks the form's state. It then fills the
' Освещение_ведомость form with a schedule for each line named in Namelinii. For every line, the
' support rows in DataGridView10 are loaded (from an on-screen pick when RadioButton4 is checked),
' optionally narrowed to a support-number range and checked for duplicate numbers. Kept rows are
' then mined for names in three text fields, which become unique rows of DataGridView1, plus one
' detail row per support in DataGridView3. The bounding box of the used supports is accumulated
' over all lines, and the CAD view is zoomed to it after the schedule dialog closes; early exits
' jump to KOH1 and normal completion falls through to it, where the toolbar and progress bar are
' restored.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Partial Public Class Form1
    Inherits Form

    Private Sub ToolStripMenuItem81_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem81.Click

        ' OSVFUN is set before any check, so it is 1 even when the command exits early.
        OSVFUN = 1
        ' When Первоначальная.MOZHNO99 is 1 nothing runs except the toolbar and progress bar reset
        ' at KOH1.
        If Первоначальная.MOZHNO99 = 1 Then GoTo KOH1

        ' The running instance is taken from the COM running object table by its ProgID, and its
        ' active document becomes Activdoc for every later CAD call; failure to obtain it is
        ' reported as the product not running.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo KOH1
            End Try
            Try
                ' A non-quiescent application is reported as busy and the command stops; if the
                ' state query itself throws, the error is ignored and processing continues.
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo KOH1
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
                GoTo KOH1
            End Try
            Try
                ' NanoCAD's state is read through GetState rather than GetAcadState; otherwise
                ' this branch matches the AutoCAD one.
                If AcadApp.GetState().IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo KOH1
                End If
            Catch ex As Exception

            End Try

        End If
        ' BricsCAD is bound and checked the same way as AutoCAD, including GetAcadState.
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo KOH1
            End Try

            Try
                If AcadApp.GetAcadState().IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo KOH1
                End If
            Catch ex As Exception

            End Try
        End If
        Try
            ' Each remaining check shows a message and aborts; a visible Линии means the line list
            ' has not yet been confirmed with OK.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo KOH1
            End If
        Catch ex As Exception

        End Try


        Try
            ' With linii = 0 a single line from ComboBox6 is expected; linii = 1 is the multi-line
            ' mode, which cannot be combined with the between-supports segment mode of
            ' RadioButton2.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo KOH1
            End If
            If linii = 1 And RadioButton2.Checked Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo KOH1
            End If
        Catch ex As Exception

        End Try

        Try
            ' A red status label is treated as the active drawing having changed away from
            ' ActName, and the user must reactivate it or refresh first.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & Chr(13) & "Активируйте: " & ActName & Chr(13) & "или обновите файл", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo KOH1
            End If
        Catch ex As Exception

        End Try

        ' Segment mode needs at least one bound; if only one box is filled, the empty one later
        ' becomes an open end.
        If RadioButton2.Checked And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            GoTo KOH1
        End If


        'ОБрабатываем!!!
        Dim soob As String = "Вы уверены, что хотите сформировать ведомость освещения???"
        Dim style As MsgBoxStyle
        Dim response As MsgBoxResult

        ' The same YesNoCancel style is reused later for the duplicate-support prompt.
        style = MsgBoxStyle.YesNoCancel
        ' Определяем название, которое пользователь увидит в заголовке окна.
        Dim title As String = "Сообщение" ' Отображение окна сообщения.
        response = MsgBox(soob, style + vbQuestion + TopMostMsg, title)
        ' Only Yes continues; Abort and Ignore cannot come from a YesNoCancel box but are handled
        ' like No.
        If response = MsgBoxResult.No Then    ' Пользователь выбрал кнопку "Нет". Выходим
            GoTo KOH1
        ElseIf response = MsgBoxResult.Cancel Then    ' Пользователь выбрал кнопку "Отмена". Выходим
            GoTo KOH1
        ElseIf response = MsgBoxResult.Abort Then    ' Пользователь выбрал кнопку "Прервать". Выходим
            GoTo KOH1
        ElseIf response = MsgBoxResult.Ignore Then    ' Пользователь выбрал кнопку "Игнорировать". Выходим
            GoTo KOH1
        Else    ' Пользователь выбрал кнопку "Да". Обновляем
        End If

        ' The schedule form is emptied before filling; its combo box also serves as the set of
        ' names already added, so clearing it resets de-duplication.
        Try
            Освещение_ведомость.ToolStripComboBox1.Items.Clear()
            Освещение_ведомость.DataGridView1.RowCount = 0
            Освещение_ведомость.DataGridView3.RowCount = 0
        Catch ex As Exception

        End Try

        'Определяем номера участка!
        Dim CHECKNOMEROTRASSI As Integer = 0
        Dim NOMOP1 As Integer = 0
        Dim NOMOP2 As Integer = 0
        Try
            ' Support numbers are encoded as one integer so the range test is a plain comparison.
            ' Digit runs are pulled from the text: one number n gives n*100000, two give
            ' a*100000+b, three give a*100000+b*1000+c. For example, "12" gives 1200000, "12/3"
            ' gives 1200003 and "12.3.4" gives 1203004. Any other count leaves the bound at 0.
            If RadioButton2.Checked And linii = 0 Then
                CHECKNOMEROTRASSI = 1
                Dim NT1 As String = ""
                ' An empty lower box gives 0, so the range starts before every encoded support.
                If TextBox7.Text = "" Then
                    NOMOP1 = 0
                Else
                    NT1 = TextBox7.Text
                    Dim Matches = Regex.Matches(NT1, "[0-9]+(\[0-9]+)?")
                    Dim newArray = (From M As Match In Matches Select M.Groups(0).Value).ToArray()
                    If newArray.Length = 1 Then NOMOP1 = CDbl(newArray(0)) * 100000
                    If newArray.Length = 2 Then NOMOP1 = CDbl(newArray(0)) * 100000 + CDbl(newArray(1))
                    If newArray.Length = 3 Then NOMOP1 = CDbl(newArray(0)) * 100000 + CDbl(newArray(1)) * 1000 + CDbl(newArray(2))
                End If
                ' An empty upper box uses 100000000, which is the encoding of support 1000, as the
                ' open upper end.
                If TextBox8.Text = "" Then
                    NOMOP2 = 100000000
                Else
                    NT1 = TextBox8.Text
                    Dim Matches = Regex.Matches(NT1, "[0-9]+(\[0-9]+)?")
                    Dim newArray = (From M As Match In Matches Select M.Groups(0).Value).ToArray()
                    If newArray.Length = 1 Then NOMOP2 = CDbl(newArray(0)) * 100000
                    If newArray.Length = 2 Then NOMOP2 = CDbl(newArray(0)) * 100000 + CDbl(newArray(1))
                    If newArray.Length = 3 Then NOMOP2 = CDbl(newArray(0)) * 100000 + CDbl(newArray(1)) * 1000 + CDbl(newArray(2))
                End If

            End If

        Catch ex As Exception

        End Try
        ' GABARIT and GABARIT1 are the lower-left and upper-right corners passed to ZoomWindow;
        ' their Z elements stay 0.
        Dim GABARIT(2) As Double
        Dim GABARIT1(2) As Double
        ' otmetka becomes 1 once any line yields kept rows, and only then is the schedule shown.
        Dim otmetka As Integer = 0
        Dim PREDELLINII As String = ""

        ' The bounds start at opposite extremes so the first used support sets both min and max;
        ' they are not reset per line, so the final box spans every line processed.
        Dim xmin As Double = 1000000000
        Dim xmax As Double = -100000000
        Dim ymin As Double = 1000000000
        Dim ymax As Double = -100000000

        ' kek first walks the existing selection sets, then holds the new set that is passed to
        ' MASSIVVIBPAM.
        Dim kek As Object = Nothing

        If RadioButton4.Checked Then
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' The UnSelectAll command, followed by Enter as Chr(13), clears NanoCAD's
                    ' current selection before the new pick.
                    Activdoc.SendCommand("UnSelectAll" & Chr(13))
                Catch ex As Exception

                End Try
            End If

            Try


                ' The CAD main window is brought to the front for picking, using the first process
                ' with the product's executable name; NanoCAD is tried as ncad, then nano. If no
                ' process is found, the error is ignored.
                Dim shdp As New Process
                If progIDstr = "AutoCAD.Application" Then

                    shdp = Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        shdp = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        shdp = Process.GetProcessesByName("nano")(0)
                    End Try

                End If
                If progIDstr = "BricscadApp.AcadApplication" Then

                    shdp = Process.GetProcessesByName("bricscad")(0)
                End If
                SetForegroundWindow(shdp.MainWindowHandle)
            Catch ex As Exception

            End Try
            Try
                MsgBox("Выберите опоры в файле!", vbSystemModal + vbInformation, "Сообщение")
            Catch ex As Exception

            End Try

            Try
                Dim aV = Activdoc.SelectionSets


                ' Adding a selection set whose name already exists fails, so a leftover "Dorlalin"
                ' set from an earlier run is deleted first.
                For Each kek In aV
                    If kek.Name = "Dorlalin" Then
                        kek.Delete()
                        Exit For
                    End If
                Next

                ' Filter group code 0 with value "insert" limits the on-screen pick to block
                ' references.
                Dim FiltrkSl(0) As Short
                Dim DataKSl(0) As Object
                FiltrkSl(0) = 0
                DataKSl(0) = "insert"
                kek = Activdoc.SelectionSets.Add("Dorlalin")
                kek.SelectOnScreen(FiltrkSl, DataKSl)

                ' An empty pick ends the command, and any failure while building the selection
                ' also exits.
                If kek.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", vbSystemModal + vbInformation, "Сообщение")
                    GoTo KOH1
                End If


            Catch ex As Exception

                GoTo KOH1
            End Try
        End If

        Try
            If Namelinii <> "" Then

                ' Namelinii holds line names joined by ^; each is processed in turn with its own
                ' duplicate check and found flag.
                Dim MASLinii() As String = Namelinii.Split("^")
                For y1 As Integer = 0 To MASLinii.Length - 1
                    Dim stopline As Integer = 0
                    Dim PREDEL As String = ""
                    Dim OK2 As Integer = 0
                    Dim name_asude As String = ""
                    Try


                        ' OKOF = 0 means DataGridView10 must be filled for this line: in selection
                        ' mode by MASSIVVIBPAM with the pick, otherwise by MASSIVPAM from the
                        ' name. When OKOF is already 1 the existing rows are reused, and only then
                        ' is the progress bar sized to the grid and the toolbar buttons hidden
                        ' until KOH1.
                        If OKOF = 0 Then

                            If RadioButton4.Checked Then
                                ' Loader errors are ignored; if the grid ends up empty, the line
                                ' is reported as not found below.
                                Try
                                    MASSIVVIBPAM(MASLinii(y1), kek)
                                Catch ex As Exception

                                End Try


                            Else
                                Try
                                    MASSIVPAM(MASLinii(y1))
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
                            ToolStripButton20.Visible = False
                            ToolStripButton16.Visible = False
                            ToolStripSplitButton6.Visible = False
                            ToolStripButton26.Visible = False
                            ToolStripButton27.Visible = False
                            ToolStripButton2.Visible = False
                            ToolStripSeparator1.Visible = False

                        End If
                    Catch ex As Exception

                    End Try


                    Try
                        ' Collects support numbers (column 3) that occur more than once. Each
                        ' value is searched for only once and is stored padded with spaces, so " 1
                        ' " is not found inside " 12 ". For example, values 5, 7, 5, 7, 5 give " 5
                        ' 7 ".
                        For iop As Integer = 0 To DataGridView10.RowCount - 2
                            If PREDEL.Contains(" " + DataGridView10.Item(3, iop).Value + " ") = False Then
                                For j As Integer = iop + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, iop).Value = DataGridView10.Item(3, j).Value Then
                                        PREDEL = PREDEL + " " + DataGridView10.Item(3, iop).Value + " "
                                        Exit For
                                    End If
                                Next

                            End If
                        Next
                        If PREDEL <> "" Then
                            PREDEL = "На трассе: " & MASLinii(y1) & "-одинаковые опоры №:" & PREDEL
                            soob = PREDEL & Chr(13) & "Продолжить???"

                            ' Определяем название, которое пользователь увидит в заголовке окна.
                            title = "Сообщение" ' Отображение окна сообщения.
                            ' Any answer other than Yes skips this line via METKA; the remaining
                            ' lines are still processed.
                            response = MsgBox(soob, style + vbQuestion + TopMostMsg, title)
                            If response = MsgBoxResult.No Then    ' Пользователь выбрал кнопку "Нет". Пропускаем линию
                                GoTo METKA
                            ElseIf response = MsgBoxResult.Cancel Then    ' Пользователь выбрал кнопку "Отмена". Пропускаем линию
                                GoTo METKA
                            ElseIf response = MsgBoxResult.Abort Then    ' Пользователь выбрал кнопку "Прервать". Пропускаем линию
                                GoTo METKA
                            ElseIf response = MsgBoxResult.Ignore Then    ' Пользователь выбрал кнопку "Игнорировать". Пропускаем линию
                                GoTo METKA
                            Else    ' Пользователь выбрал кнопку "Да". Продолжаем
                            End If
                        End If

                    Catch ex As Exception

                    End Try


                    ' Every row advances the progress bar, whether it is used or not.
                    If DataGridView10.RowCount <> 0 Then
                        For i As Integer = 0 To DataGridView10.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim ok As Integer = 0
                            ' In segment mode, rows whose column 3 is "-//-" are never taken;
                            ' other rows are kept when the encoded number in column 38 lies within
                            ' NOMOP1 to NOMOP2 inclusive.
                            If CHECKNOMEROTRASSI = 1 Then
                                If DataGridView10.Item(3, i).Value <> "-//-" Then
                                    If NOMOP1 <= DataGridView10.Item(38, i).Value And NOMOP2 >= DataGridView10.Item(38, i).Value Then ok = 1

                                End If

                            Else
                                ok = 1

                            End If

                            If ok = 1 Then
                                ' Rows of the two Ответвление types in column 6 contribute
                                ' nothing. Each other kept row extends the bounding box with the X
                                ' and Y of the point in column 11 and feeds the schedule.
                                If DataGridView10.Item(6, i).Value <> "3. Ответвление" And DataGridView10.Item(6, i).Value <> "6. Ответвление (без выноски провода)" Then
                                    Dim NN As Object = Nothing
                                    Dim GABARIT3(2) As Double
                                    GABARIT3 = DataGridView10.Item(11, i).Value
                                    NN = DataGridView10.Item(1, i).Value

                                    Dim K As Object
                                    K = Nothing
                                    K = DataGridView10.Item(11, i).Value
                                    If K(0) > xmax Then xmax = K(0)
                                    If K(0) < xmin Then xmin = K(0)
                                    If K(1) > ymax Then ymax = K(1)
                                    If K(1) < ymin Then ymin = K(1)

                                    Dim RRRR As String = ""
                                    Try
                                        ' Column 17 holds an indexed set of objects with
                                        ' TextString, of which fields 7, 9 and 13 are read; each
                                        ' field has its own Try, so a failure in one does not stop
                                        ' the others.
                                        Dim yyy As Object = DataGridView10.Item(17, i).Value
                                        Try
                                            ' Field 7 is a *-separated list, skipped when empty or
                                            ' "0". Element 0 and every third element from index 4
                                            ' are names, each added once to the combo box and as a
                                            ' new DataGridView1 row. For example,
                                            ' "A*x*y*z*B*p*q*C" adds B, C, then A.
                                            If yyy(7).TextString.ToString <> "" And yyy(7).TextString.ToString <> "0" Then
                                                Dim ssss As String = yyy(7).TextString.ToString
                                                Dim SPISS() As String = ssss.Split("*")
                                                For myt As Integer = 4 To SPISS.Length - 1 Step 3
                                                    If Освещение_ведомость.ToolStripComboBox1.Items.Contains(SPISS(myt)) = False Then
                                                        Освещение_ведомость.ToolStripComboBox1.Items.Add(SPISS(myt))
                                                        Освещение_ведомость.DataGridView1.Rows.Add()
                                                        Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = SPISS(myt)
                                                    End If
                                                Next
                                                Try
                                                    If Освещение_ведомость.ToolStripComboBox1.Items.Contains(SPISS(0)) = False Then
                                                        Освещение_ведомость.ToolStripComboBox1.Items.Add(SPISS(0))
                                                        Освещение_ведомость.DataGridView1.Rows.Add()
                                                        Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = SPISS(0)
                                                    End If
                                                Catch ex As Exception

                                                End Try


                                            End If

                                        Catch ex As Exception

                                        End Try
                                        Try
                                            ' Field 9 holds ^-separated groups, each one
                                            ' *-separated; elements 1, 4, 7 and so on of every
                                            ' group are added as names. For example,
                                            ' "x*L1*a*b*L2^y*L3" adds L1, L2 and L3.
                                            If yyy(9).TextString.ToString <> "" And yyy(9).TextString.ToString <> "0" Then
                                                Dim ssss As String = yyy(9).TextString.ToString
                                                Dim SPISS() As String = ssss.Split("^")
                                                For myt1 As Integer = 0 To SPISS.Length - 1
                                                    Dim SPISS1() As String = SPISS(myt1).Split("*")
                                                    For myt As Integer = 1 To SPISS1.Length - 1 Step 3
                                                        If Освещение_ведомость.ToolStripComboBox1.Items.Contains(SPISS1(myt)) = False Then
                                                            Освещение_ведомость.ToolStripComboBox1.Items.Add(SPISS1(myt))
                                                            Освещение_ведомость.DataGridView1.Rows.Add()
                                                            Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = SPISS1(myt)
                                                        End If
                                                    Next

                                                Next
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        '13
                                        Try
                                            If yyy(13).TextString.ToString <> "" And yyy(13).TextString.ToString <> "0" Then
                                                Dim ssss As String = yyy(13).TextString.ToString
                                                Dim SPISS() As String = ssss.Split("^")
                                                For myt1 As Integer = 0 To SPISS.Length - 1
                                                    Dim SPISS1() As String = SPISS(myt1).Split("*")
                                                    For myt As Integer = 1 To SPISS1.Length - 1 Step 3
                                                        ' Field 13 uses the same layout as field 9, but a
                                                        ' name is added only when the element after it is
                                                        ' not "0".
                                                        If Освещение_ведомость.ToolStripComboBox1.Items.Contains(SPISS1(myt)) = False And SPISS1(myt + 1) <> "0" Then
                                                            Освещение_ведомость.ToolStripComboBox1.Items.Add(SPISS1(myt))
                                                            Освещение_ведомость.DataGridView1.Rows.Add()
                                                            Освещение_ведомость.DataGridView1.Item(0, Освещение_ведомость.DataGridView1.RowCount - 1).Value = SPISS1(myt)
                                                        End If
                                                    Next

                                                Next
                                            End If
                                        Catch ex As Exception

                                        End Try
                                        ' One DataGridView3 row is added per used support, holding
                                        ' the number, the raw texts of fields 7, 9 and 13 (blank
                                        ' when empty or "0") and the line name.
                                        Try
                                            Освещение_ведомость.DataGridView3.Rows.Add()
                                            Освещение_ведомость.DataGridView3.Item(0, Освещение_ведомость.DataGridView3.RowCount - 1).Value = DataGridView10.Item(3, i).Value
                                            Освещение_ведомость.DataGridView3.Item(1, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""
                                            Освещение_ведомость.DataGridView3.Item(2, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""
                                            Освещение_ведомость.DataGridView3.Item(3, Освещение_ведомость.DataGridView3.RowCount - 1).Value = ""
                                            If yyy(7).TextString.ToString <> "" And yyy(7).TextString.ToString <> "0" Then Освещение_ведомость.DataGridView3.Item(1, Освещение_ведомость.DataGridView3.RowCount - 1).Value = yyy(7).TextString.ToString
                                            If yyy(9).TextString.ToString <> "" And yyy(9).TextString.ToString <> "0" Then Освещение_ведомость.DataGridView3.Item(2, Освещение_ведомость.DataGridView3.RowCount - 1).Value = yyy(9).TextString.ToString
                                            If yyy(13).TextString.ToString <> "" And yyy(13).TextString.ToString <> "0" Then Освещение_ведомость.DataGridView3.Item(3, Освещение_ведомость.DataGridView3.RowCount - 1).Value = yyy(13).TextString.ToString

                                            Освещение_ведомость.DataGridView3.Item(4, Освещение_ведомость.DataGridView3.RowCount - 1).Value = MASLinii(y1)
                                        Catch ex As Exception

                                        End Try
                                    Catch ex As Exception

                                    End Try

                                    ' stopline marks the line as found; if no row qualifies, the
                                    ' user is told the line was not found and it is skipped.
                                    stopline = 1
                                End If

                            End If
                        Next
                    End If

                    If stopline = 0 Then
                        MsgBox("НЕ обнаружена линия: " & MASLinii(y1), vbSystemModal + vbInformation, "Сообщение")

                        GoTo METKA
                    Else
                        otmetka = 1
                        ' A box with extent is used as is. If every point coincides, a 60-unit
                        ' square is centred on it: a single support at (100,200) gives (70,170) to
                        ' (130,230).
                        If xmax <> xmin Or ymax <> ymin Then
                            GABARIT(0) = xmin
                            GABARIT(1) = ymin
                            GABARIT1(0) = xmax
                            GABARIT1(1) = ymax
                        Else
                            GABARIT(0) = xmin - 30
                            GABARIT(1) = ymin - 30
                            GABARIT1(0) = GABARIT(0) + 60
                            GABARIT1(1) = GABARIT(1) + 60
                        End If
                    End If
METKA:
                    ' In selection mode or with several lines, the grid is emptied and OKOF reset
                    ' so the next line is loaded afresh; with one line in name mode, the rows and
                    ' OKOF = 1 are left in place.
                    If RadioButton4.Checked Or MASLinii.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ' The bar is filled to mark the line as done, including skipped lines.
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum

                Next
            End If

            ' The schedule is shown modally with names sorted ascending and no preselected cell;
            ' the zoom runs only after the dialog closes.
            If otmetka = 1 Then
                'ПОКАЗАТЬ ВЕДОМОСТЬ!
                Освещение_ведомость.DataGridView1.Sort(Освещение_ведомость.DataGridView1.Columns(0), ComponentModel.ListSortDirection.Ascending)
                Освещение_ведомость.DataGridView1.CurrentCell = Nothing
                Освещение_ведомость.DataGridView1.ClearSelection()
                Освещение_ведомость.DataGridView3.CurrentCell = Nothing
                Освещение_ведомость.DataGridView3.ClearSelection()

                Освещение_ведомость.ShowDialog()
                Try
                    ' The zoom goes through Activdoc.Application, and its failure is ignored
                    ' because the schedule has already been shown.
                    Activdoc.Application.ZoomWindow(GABARIT, GABARIT1)
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try


KOH1:
        ' Reached after every early exit and after normal processing; it restores the toolbar
        ' buttons hidden while rows are reused and empties the progress bar.
        ToolStripButton1.Visible = True
        ToolStripButton8.Visible = True
        ToolStripButton11.Visible = True
        ToolStripButton12.Visible = True
        ToolStripButton20.Visible = True
        ToolStripButton16.Visible = True
        ToolStripSplitButton6.Visible = True
        ToolStripButton26.Visible = True
        ToolStripButton27.Visible = True
        ToolStripButton2.Visible = True
        ToolStripSeparator1.Visible = True
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Maximum = 0

    End Sub

End Class
