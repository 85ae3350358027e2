' Builds a table of power-line supports inside a CAD drawing from a single menu click. The handler
' attaches to the running AutoCAD, NanoCAD or BricsCAD and checks the form's state, then asks the
' user to confirm. For each line name in Namelinii it reads the rows of DataGridView10 and joins
' them with Первоначальная_База.DataGridView3, gathering the results in the array MASS. It then
' opens a template drawing, writes MASS into the first table in model space and saves the drawing
' under a new name. Every exit, normal or early, passes through KONEC, which restores the toolbar
' and the progress bar.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem16_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem16.Click
        ' When Первоначальная.MOZHNO99 is 1 the handler does no work, but it still runs the
        ' cleanup at KONEC.
        If Первоначальная.MOZHNO99 = 1 Then GoTo KONEC
        ' Each of the three CAD branches attaches to an already running instance by ProgID and
        ' stores it in AcadApp and Activdoc. If attaching fails, the user sees a message and the
        ' handler exits. AutoCAD and BricsCAD report their state through GetAcadState, NanoCAD
        ' through GetState. An exception from the state call itself is swallowed, and the handler
        ' then carries on as though the CAD were idle.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbCritical + TopMostMsg, "Ошибка")
                GoTo KONEC
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + TopMostMsg, "Ошибка")
                    GoTo KONEC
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
                MsgBox("Не запущен NanoCAD!!!", vbCritical + TopMostMsg, "Ошибка")
                GoTo KONEC
            End Try
            Try
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbCritical + TopMostMsg, "Ошибка")
                    GoTo KONEC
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
                MsgBox("Не запущен BricsCAD!!!", vbCritical + TopMostMsg, "Ошибка")
                GoTo KONEC
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbCritical + TopMostMsg, "Ошибка")
                    GoTo KONEC
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            ' The Линии form must be closed before the statement can be built, so an open list of
            ' lines stops the handler.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbCritical + TopMostMsg, "Ошибка")
                GoTo KONEC
            End If
        Catch ex As Exception
        End Try
        Try
            ' A line name is required only in single-line mode (linii = 0). In multi-line mode the
            ' section-between-supports option (RadioButton2) is refused, because the range filter
            ' below only works for one line.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", vbCritical + TopMostMsg, "Ошибка")
                GoTo KONEC
            End If
            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", vbCritical + TopMostMsg, "Ошибка")
                GoTo KONEC
            End If
        Catch ex As Exception
        End Try

        Try
            ' The status label's colour is the only check made here. Red stops the handler and
            ' names ActName as the drawing to activate.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + vbCr + "Активируйте: " + ActName + vbCr + "или обновите файл", vbCritical + TopMostMsg, "Ошибка")
                GoTo KONEC
            End If
        Catch ex As Exception
        End Try


        ' The range mode stops only when both support-number boxes are empty. If one box is
        ' filled, the other side of the range gets a default bound further down.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", vbCritical + TopMostMsg, "Ошибка")
            GoTo KONEC
        End If
        Dim otvet As Microsoft.VisualBasic.MsgBoxResult
        Dim mes1, caption As String
        Dim buts As Microsoft.VisualBasic.MsgBoxStyle
        mes1 = "Вы уверены, что хотите создать Ведомость опор в DWG???"
        buts = vbYesNoCancel
        caption = "Сообщение"
        otvet = MsgBox(mes1, buts + vbQuestion + TopMostMsg, caption)
        ' Only Yes goes on. Every other answer, including closing the box, leads to KONEC.
        If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then GoTo KONEC

        ' MASHMOZHNO is 1 only while ComboBox14 and TextBox16 are being loaded from the drawing's
        ' custom properties, and it is set back to 0 straight after.
        MASHMOZHNO = 1
        Dim OpisMASHTAB As String
        Try
            OpisMASHTAB = ""
            ' If the drawing has no scale property, GetCustomByKey throws, and the catch stores
            ' the combo's current text as a new property. The scale index maps to MASHTAB: 0→10,
            ' 1→5, 2→2, 3→1, 4→0.5, 5→0.2. Any other index leaves MASHTAB unchanged.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", OpisMASHTAB)
            ComboBox14.Text = OpisMASHTAB
            If ComboBox14.SelectedIndex = 0 Then MASHTAB = 10
            If ComboBox14.SelectedIndex = 1 Then MASHTAB = 5
            If ComboBox14.SelectedIndex = 2 Then MASHTAB = 2
            If ComboBox14.SelectedIndex = 3 Then MASHTAB = 1
            If ComboBox14.SelectedIndex = 4 Then MASHTAB = 0.5
            If ComboBox14.SelectedIndex = 5 Then MASHTAB = 0.2
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
        End Try
        Try
            Dim OpisKoefSNVOR As String
            OpisKoefSNVOR = ""
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", OpisKoefSNVOR)
            ' The coefficient is kept in the drawing with a dot and shown in the box with a comma,
            ' so each direction converts the separator.
            TextBox16.Text = OpisKoefSNVOR.Replace(".", ",")
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
        End Try
        MASHMOZHNO = 0

        Dim NEED_RACST As Integer = 0
        Dim RACCHOT_NOMER_NEED As Integer = 0
        Dim RASCH_DLINNA As Integer = 0
        Try
            ' The support-number range is built only for RadioButton2 in single-line mode. Each
            ' run of digits in the box becomes one part, and the parts are packed into one number.
            ' One part gives a×100000. Two parts give a×100000+b. Three parts give
            ' a×100000+b×1000+c, so "12/3/4" becomes 1203004 and "12/3" becomes 1200003.
            If RadioButton2.Checked = True And linii = 0 Then
                NEED_RACST = 1
                Dim ST_NOMERA1_1 As String = ""
                If TextBox7.Text = "" Then
                    ' An empty lower box gives a lower bound of 0, which accepts every packed
                    ' number from the start.
                    RACCHOT_NOMER_NEED = 0
                Else
                    ST_NOMERA1_1 = TextBox7.Text
                    Dim arr() As String = (From M As Match In Regex.Matches(ST_NOMERA1_1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If arr.Length = 1 Then RACCHOT_NOMER_NEED = CDbl(arr(0)) * 100000
                    If arr.Length = 2 Then RACCHOT_NOMER_NEED = CDbl(arr(0)) * 100000 + CDbl(arr(1))
                    If arr.Length = 3 Then RACCHOT_NOMER_NEED = CDbl(arr(0)) * 100000 + CDbl(arr(1)) * 1000 + CDbl(arr(2))
                End If
                If TextBox8.Text = "" Then
                    ' An empty upper box gives 100000000 as the upper bound, which is above any
                    ' packed number up to 999×100000+99999.
                    RASCH_DLINNA = 100000000
                Else
                    ST_NOMERA1_1 = TextBox8.Text
                    Dim arr() As String = (From M As Match In Regex.Matches(ST_NOMERA1_1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If arr.Length = 1 Then RASCH_DLINNA = CDbl(arr(0)) * 100000
                    If arr.Length = 2 Then RASCH_DLINNA = CDbl(arr(0)) * 100000 + CDbl(arr(1))
                    If arr.Length = 3 Then RASCH_DLINNA = CDbl(arr(0)) * 100000 + CDbl(arr(1)) * 1000 + CDbl(arr(2))
                End If
            End If
        Catch ex As Exception

        End Try
        ' OTMETKA_ETOSELECT becomes 1 once any line yields at least one row, and the save step
        ' below requires this.
        Dim OTMETKA_ETOSELECT As Integer = 0

        Dim VVOD_STR As String = ""
        Dim mass_vvod_dlin(2) As Double
        Dim mass_otv_dlin(2) As Double

        Dim MIN_OT_X1 As Double = 1000000000
        Dim MAX_OT_X1 As Double = -100000000
        Dim MIN_OT_Y1 As Double = 1000000000
        Dim MAX_OT_Y1 As Double = -100000000

        Dim Oasb As Object = Nothing
        ' In selection mode the CAD window is brought forward so that the user can pick supports
        ' on screen. NanoCAD is first told to clear its current selection.
        If RadioButton4.Checked = True Then
            If progIDstr = "NanoCAD.Application" Then
                Try
                    Activdoc.SendCommand("UnSelectAll" + Chr(13))
                Catch ex As Exception
                End Try
            End If
            Try
                Dim currentProcess As New Process
                ' GetProcessesByName(...)(0) throws when no such process exists. The catch then
                ' skips the SetForegroundWindow call, and for NanoCAD a second process name is
                ' tried first.
                If progIDstr = "AutoCAD.Application" Then currentProcess = Process.GetProcessesByName("acad")(0)
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        currentProcess = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        currentProcess = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then currentProcess = Process.GetProcessesByName("bricscad")(0)
                SetForegroundWindow(currentProcess.MainWindowHandle)
            Catch ex As Exception
            End Try
            Try
                MsgBox("Выберите опоры в файле!", vbInformation + TopMostMsg, "Сообщение")
            Catch ex As Exception
            End Try
            Try
                Dim Nabor As Object
                Nabor = Activdoc.SelectionSets
                For Each Sel As Object In Nabor
                    ' A selection set with an existing name cannot be added again, so an earlier
                    ' "Dorlalin" is deleted first.
                    If Sel.Name = "Dorlalin" Then
                        Sel.Delete()
                        Exit For
                    End If
                Next
                ' DXF group code 0 filters by entity type, so SelectOnScreen accepts only INSERT
                ' entities, that is, block references.
                Dim GroupTypes(0 To 0) As Short
                Dim GroupData(0 To 0) As Object
                GroupTypes(0) = 0S
                GroupData(0) = "insert"
                Oasb = Activdoc.SelectionSets.Add("Dorlalin")
                Oasb.SelectOnScreen(GroupTypes, GroupData)

                ' An empty pick, or any error while building the selection set, ends the handler.
                If Oasb.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", vbInformation + TopMostMsg, "Сообщение")
                    GoTo KONEC
                End If
            Catch ex As Exception
                GoTo KONEC
            End Try
        End If
        ' MASS has one row per output table row. Columns 1–6 and 8 hold the table's columns 0–5
        ' and 7. INDEX_MASS is the next free row and, at the end, the number of rows filled.
        Dim MASS(10000, 8) As Object
        Dim INDEX_MASS As Integer = 0
        Try
            ' Namelinii holds line names separated by "^". If it is empty, no rows are gathered,
            ' INDEX_MASS stays 0 and nothing is saved.
            If Namelinii <> "" Then
                Dim massNAMELINII() As String = Namelinii.Split("^")
                For Li As Integer = 0 To massNAMELINII.Length - 1
                    Dim NODSH As Integer = 0
                    Dim str_1 As String = ""
                    Dim i0 As Integer = 0

                    Try

                        ' When OKOF is 0, the rows for this line are requested through
                        ' MASSIVVIBPAM with the selection set in selection mode, or through
                        ' MASSIVPAM otherwise, and OKOF is then set to 1. When OKOF is already 1,
                        ' the grid is used as it stands, and the progress bar and hidden toolbar
                        ' are set up instead.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(massNAMELINII(Li), Oasb)
                                Catch ex As Exception
                                End Try

                            Else
                                Try
                                    MASSIVPAM(massNAMELINII(Li))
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
                        ' Collects the support numbers in column 3 that occur more than once. Each
                        ' row not yet listed is compared with the rows after it, and the first
                        ' match adds that number once as " n ". For example, numbers 1, 2, 2, 3, 2
                        ' give " 2 ".
                        For i As Integer = 0 To DataGridView10.RowCount - 2
                            If str_1.Contains(" " + DataGridView10(3, i).Value + " ") = False Then
                                For i1 As Integer = i + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10(3, i).Value = DataGridView10(3, i1).Value Then
                                        str_1 = str_1 + " " + DataGridView10(3, i).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If str_1 <> "" Then
                            str_1 = "На трассе: " + massNAMELINII(Li) + "-одинаковые опоры №:" + str_1
                            mes1 = str_1 + Chr(13) + "Продолжить???"
                            caption = "Сообщение"
                            otvet = MsgBox(mes1, buts + vbQuestion + TopMostMsg, caption)
                            ' Declining skips the rest of this line and jumps to SLED_LINIYA, so
                            ' none of its rows reach MASS, while the reset for the next line still
                            ' runs.
                            If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then GoTo SLED_LINIYA
                        End If
                    Catch ex As Exception
                    End Try
                    If DataGridView10.RowCount <> 0 Then
                        For i As Integer = 0 To DataGridView10.RowCount - 1
                            ' The bar steps twice per row against a maximum equal to the row
                            ' count. PerformStep stops at Maximum, so the bar fills halfway
                            ' through the rows.
                            ToolStripProgressBar1.PerformStep()
                            ToolStripProgressBar1.PerformStep()

                            Dim OK_SBOR_SVOD_OP As Integer = 0
                            ' In range mode a row is kept only if its column 3 is not "-//-" and
                            ' its packed number in column 38 lies within the bounds, inclusive.
                            ' Outside range mode every row is kept.
                            If NEED_RACST = 1 Then
                                If DataGridView10(3, i).Value <> "-//-" Then
                                    If RACCHOT_NOMER_NEED <= DataGridView10(38, i).Value And RASCH_DLINNA >= DataGridView10(38, i).Value Then
                                        OK_SBOR_SVOD_OP = 1
                                    End If

                                End If

                            Else
                                OK_SBOR_SVOD_OP = 1
                            End If
                            If OK_SBOR_SVOD_OP = 1 Then
                                Dim MASMAIN As Object = Nothing
                                MASMAIN = DataGridView10(1, i).Value
                                ' The first kept row of each line is preceded by a header row.
                                ' That row holds the line's ordinal such as "1.", the line name
                                ' and the row's column 8 value, with blanks in the other columns.
                                If i0 = 0 Then
                                    MASS(INDEX_MASS, 1) = CStr(Li + 1) + "."
                                    MASS(INDEX_MASS, 2) = massNAMELINII(Li)
                                    MASS(INDEX_MASS, 3) = DataGridView10(8, i).Value
                                    MASS(INDEX_MASS, 4) = ""
                                    MASS(INDEX_MASS, 5) = ""
                                    MASS(INDEX_MASS, 6) = ""
                                    MASS(INDEX_MASS, 7) = ""
                                    MASS(INDEX_MASS, 8) = ""
                                    INDEX_MASS += 1
                                End If
                                MASS(INDEX_MASS, 1) = DataGridView10(3, i).Value
                                ' The value in column DISTANCE is written to MASS column 4. It is
                                ' also the key for the DataGridView3 lookup below, and a non-empty
                                ' value is what the support count at the end counts.
                                MASS(INDEX_MASS, 4) = DataGridView10(DISTANCE, i).Value

                                Try
                                    MASS(INDEX_MASS, 3) = DataGridView10(8, i).Value

                                    If DataGridView10(6, i).Value <> "2. Только опора" Then
                                        ' Column 6 of the table is the first value of the column 1
                                        ' object divided by MASHTAB and formatted with OKRUGLENIE,
                                        ' so 25 at MASHTAB 0.5 gives 50. Rows of type "2. Только
                                        ' опора" get "--//--" instead.
                                        MASS(INDEX_MASS, 6) = Format(CDbl(MASMAIN(0).value) / MASHTAB, Первоначальная.OKRUGLENIE)
                                    Else
                                        MASS(INDEX_MASS, 6) = "--//--"
                                    End If
                                Catch ex As Exception

                                End Try

                                Try
                                    ' Rows that are not branches look up the first DataGridView3
                                    ' row whose column 1 equals this row's DISTANCE value. That
                                    ' row overwrites MASS columns 2 and 3, so the column 8 value
                                    ' set just above survives only when no row matches.
                                    If DataGridView10(6, i).Value <> "3. Ответвление" And DataGridView10(6, i).Value <> "6. Ответвление (без выноски провода)" Then
                                        For i1 As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                            If Первоначальная_База.DataGridView3(1, i1).Value = DataGridView10(DISTANCE, i).Value Then
                                                MASS(INDEX_MASS, 2) = Первоначальная_База.DataGridView3(2, i1).Value
                                                MASS(INDEX_MASS, 3) = Первоначальная_База.DataGridView3(20, i1).Value

                                                Try

                                                    ' Column 18 holds "*"-separated parts, and the third
                                                    ' part becomes the count in MASS column 5, so
                                                    ' "A*B*2" gives "2". An empty value, "0" or fewer
                                                    ' than three parts give "0".
                                                    If DataGridView10(18, i).Value <> "" And DataGridView10(18, i).Value <> "0" Then
                                                        Dim vvodmas As String() = DataGridView10(18, i).Value.ToString.Split("*")
                                                        If vvodmas.Length > 2 Then

                                                            MASS(INDEX_MASS, 5) = vvodmas(2)
                                                        Else
                                                            MASS(INDEX_MASS, 5) = "0"
                                                        End If
                                                    Else
                                                        MASS(INDEX_MASS, 5) = "0"
                                                    End If

                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    ' The first two parts of column 18, joined again as
                                                    ' "A*B", are looked up among the "^"-separated
                                                    ' entries of DataGridView3 column 4. The entry at
                                                    ' the same position in column 6 goes to MASS column
                                                    ' 8. For example, column 4 "A*B^C*D" with column 6
                                                    ' "x^y" gives "x". If the value has fewer than two
                                                    ' parts, the error is swallowed and column 8 stays
                                                    ' as it was.
                                                    Dim vvodmas As String() = DataGridView10(18, i).Value.ToString.Split("*")
                                                    Dim vvodmas_SVOD_OP As String() = Первоначальная_База.DataGridView3(4, i1).Value.ToString.Split("^")
                                                    Dim vvodmas_SVOD_OS As String() = Первоначальная_База.DataGridView3(6, i1).Value.ToString.Split("^")

                                                    For j21 As Integer = 0 To vvodmas_SVOD_OP.Length - 1
                                                        If vvodmas_SVOD_OP(j21) = vvodmas(0) + "*" + vvodmas(1) Then
                                                            MASS(INDEX_MASS, 8) = vvodmas_SVOD_OS(j21)
                                                            Exit For
                                                        End If
                                                    Next

                                                Catch ex As Exception

                                                End Try

                                                Exit For
                                            End If
                                        Next
                                    End If
                                Catch ex As Exception

                                End Try

                                Try
                                    ' Branch rows keep their support number and column 6 value,
                                    ' and every other field is set to the "--//--" marker. That
                                    ' marker keeps them out of both counts in the final summary.
                                    If DataGridView10(6, i).Value = "3. Ответвление" Or DataGridView10(6, i).Value = "6. Ответвление (без выноски провода)" Then


                                        MASS(INDEX_MASS, 2) = "Ответвление от опоры"
                                        MASS(INDEX_MASS, 3) = "--//--"
                                        MASS(INDEX_MASS, 4) = "--//--"
                                        MASS(INDEX_MASS, 5) = "--//--"
                                        MASS(INDEX_MASS, 8) = "--//--"


                                    End If

                                Catch ex As Exception

                                End Try


                                INDEX_MASS += 1
                                i0 = 1
                            End If
                        Next

                    End If
                    ' A line that contributed no rows is reported by name, and any other line
                    ' allows the save.
                    If i0 = 0 Then MsgBox("НЕ обнаружена линия: " + massNAMELINII(Li), vbInformation + TopMostMsg, "Сообщение") Else OTMETKA_ETOSELECT = 1
SLED_LINIYA:
                    ' In selection mode, or when there are several lines, the grid is emptied and
                    ' OKOF is reset, so each following line is requested again. A single line in
                    ' list mode keeps its rows and OKOF stays 1.
                    If RadioButton4.Checked = True Or massNAMELINII.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next

            End If
            '================================================================
            Dim App_AutoCad As Object = Nothing
            Dim Doc As Object = Nothing
            Try
                ' The statement is saved only when at least one row was gathered and some line
                ' matched.
                If INDEX_MASS > 0 And OTMETKA_ETOSELECT = 1 Then

                    SaveFileDialog1.FileName = "Ведомость опор"
                    SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' An existing target file is refused, so an earlier statement is never
                        ' overwritten.
                        If File.Exists(SaveFileDialog1.FileName) Then MsgBox("Файл с таким именем уже существует!!!", vbCritical + TopMostMsg, "Ошибка") : GoTo KONEC
                        Try
                            ' A separate thread running StartForm is started before the CAD work
                            ' and aborted after the save and again at KONEC. The try around each
                            ' abort also covers the case where thread1 was never set.
                            thread1 = New Thread(AddressOf StartForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try
                        ' For AutoCAD, attaching by the general ProgID is tried first, then by a
                        ' more specific ProgID. If both fail, a new instance is created, followed
                        ' by a five-second wait.
                        If progIDstr = "AutoCAD.Application" Then
                            Try
                                App_AutoCad = Marshal.GetActiveObject(progIDstr)
                            Catch ex1 As Exception
                                Try
                                    App_AutoCad = Marshal.GetActiveObject("AutoCAD.Application.18.1")
                                Catch ex As Exception

                                    Try
                                        Dim type1 As Type = Type.GetTypeFromProgID("AutoCAD.Application")
                                        App_AutoCad = Activator.CreateInstance(type1, True)

                                        Doc = App_AutoCad.ActiveDocument
                                        Thread.Sleep(5000)
                                    Catch ex2 As Exception
                                        MsgBox("Не получется запустить AutoCAD!!!!!!", vbCritical + TopMostMsg, "Ошибка")
                                        GoTo KONEC
                                    End Try
                                End Try

                            End Try
                        End If
                        If progIDstr = "NanoCAD.Application" Then
                            Try
                                App_AutoCad = Marshal.GetActiveObject(progIDstr)
                            Catch ex As Exception

                                Try
                                    Dim type1 As Type = Type.GetTypeFromProgID("NanoCAD.Application")
                                    App_AutoCad = Activator.CreateInstance(type1, True)
                                Catch ex2 As Exception
                                    MsgBox("Не получется запустить NanoCAD!!!!!!", vbCritical + TopMostMsg, "Ошибка")
                                    GoTo KONEC
                                End Try
                            End Try
                        End If

                        If progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                App_AutoCad = Marshal.GetActiveObject(progIDstr)
                            Catch ex1 As Exception
                                Try
                                    Dim type1 As Type = Type.GetTypeFromProgID("BricscadApp.AcadApplication")
                                    App_AutoCad = Activator.CreateInstance(type1, True)
                                    Doc = App_AutoCad.ActiveDocument
                                    Thread.Sleep(5000)
                                    App_AutoCad.Visible = True
                                Catch ex2 As Exception
                                    MsgBox("Не получется запустить BricsCAD!!!!!!", vbCritical + TopMostMsg, "Ошибка")
                                    GoTo KONEC
                                End Try
                            End Try
                        End If
                        Try

                            ' The template is looked for first in the folder named by put and then
                            ' in the Файлы folder beside the program. It is opened read-only (the
                            ' second argument of Documents.Open), so the result has to be written
                            ' with SaveAs under the chosen name.
                            If File.Exists(put + "Ведомость опор.dwg") Then
                                Doc = App_AutoCad.Documents.Open(put + "Ведомость опор.dwg", True)
                                App_AutoCad.Visible = True
                            Else
                                If File.Exists(Application.StartupPath & "\Файлы\Ведомость опор.dwg") Then
                                    Doc = App_AutoCad.Documents.Open(Application.StartupPath & "\Файлы\Ведомость опор.dwg", True)
                                    App_AutoCad.Visible = True
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + TopMostMsg, "Ошибка")
                                    GoTo KONEC
                                End If
                            End If

                        Catch ex As Exception
                            MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", vbCritical + TopMostMsg, "Ошибка")
                            GoTo KONEC
                        End Try
                        Dim INDEX_ROW As Integer = 3
                        Dim kol_op As Integer = 0
                        Dim kol_st_op As Integer = 0

                        Try
                            Dim OBJ3 As Object = Nothing
                            Dim OBJ4 As Object = Nothing

                            ' Only the first AcDbTable found in model space is filled, and Exit
                            ' For stops the search after it.
                            OBJ3 = Doc.ModelSpace
                            Dim i11 As Object
                            For i11 = 0 To OBJ3.Count - 1
                                If OBJ3.Item(i11).ObjectName = "AcDbTable" Then
                                    OBJ4 = OBJ3.Item(i11)

                                    Try
                                        ' Table regeneration is suppressed during the many cell
                                        ' edits. It is switched back on after the loop and the
                                        ' table block is recomputed once.
                                        OBJ4.RegenerateTableSuppressed = True
                                    Catch ex As Exception

                                    End Try

                                    ' Data starts at table row 2, leaving rows 0 and 1 of the
                                    ' template as they are. One row of height 8 is inserted before
                                    ' the last row whenever the target row does not yet exist. For
                                    ' example, a 4-row template with 5 entries grows to 7 rows,
                                    ' and the entries land in rows 2–6.
                                    For i1 As Integer = 0 To INDEX_MASS - 1
                                        If i1 + 2 >= OBJ4.Rows Then
                                            OBJ4.InsertRows(OBJ4.Rows - 1, 8, 1)
                                        End If
                                    Next
                                    For i1 As Integer = 0 To INDEX_MASS - 1
                                        ' In VB an empty string equals Nothing, so blank MASS
                                        ' entries leave the template's cell text unchanged.
                                        If MASS(i1, 1) <> Nothing Then
                                            OBJ4.SetText(i1 + 2, 0, MASS(i1, 1))
                                        End If
                                        If MASS(i1, 2) <> Nothing Then
                                            OBJ4.SetText(i1 + 2, 1, MASS(i1, 2))
                                        End If
                                        If MASS(i1, 3) <> Nothing Then
                                            OBJ4.SetText(i1 + 2, 2, MASS(i1, 3))
                                        End If
                                        If MASS(i1, 4) <> Nothing Then
                                            OBJ4.SetText(i1 + 2, 3, MASS(i1, 4))
                                        End If


                                        ' Supports are counted as rows with a real distance value,
                                        ' which leaves out header rows ("") and branch rows
                                        ' ("--//--"). Stands are the sum of column 5, and a value
                                        ' that will not convert to an integer is skipped.
                                        If MASS(i1, 4) <> "" And MASS(i1, 4) <> "--//--" Then
                                            kol_op += 1
                                        End If

                                        If MASS(i1, 5) <> "" And MASS(i1, 5) <> "--//--" Then
                                            Try

                                                kol_st_op += CInt(MASS(i1, 5))
                                            Catch ex As Exception
                                            End Try

                                        End If

                                        If MASS(i1, 5) <> Nothing Then
                                            OBJ4.SetText(i1 + 2, 4, MASS(i1, 5))
                                        End If
                                        If MASS(i1, 6) <> Nothing Then
                                            OBJ4.SetText(i1 + 2, 5, MASS(i1, 6))
                                        End If
                                        If MASS(i1, 8) <> Nothing Then
                                            OBJ4.SetText(i1 + 2, 7, MASS(i1, 8))
                                        End If

                                        INDEX_ROW += 1

                                    Next
                                    Exit For
                                End If
                            Next
                            Try
                                OBJ4.RegenerateTableSuppressed = False
                                OBJ4.RecomputeTableBlock(True)
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception

                        End Try


                        ' A failure here falls to the outer catch, which tells the user.
                        Doc.SaveAs(SaveFileDialog1.FileName)

                        Try
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                        ' The summary shows the support and stand counts taken from the rows
                        ' written to the table.
                        MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!" + Chr(13) _
                               + "Количество опор: " & kol_op & " шт." + Chr(13) + "Количество стоек: " & kol_st_op & " шт.", vbInformation + TopMostMsg, "Сообщение")

                    End If
                End If

            Catch ex As Exception
                MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, vbCritical + TopMostMsg, "Ошибка")
            End Try

        Catch ex As Exception
        End Try

' Every path ends here, including normal completion, so the toolbar buttons hidden during
' gathering are always shown again and the progress bar is reset.
KONEC:
        Try
            thread1.Abort()
        Catch ex As Exception
        End Try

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
