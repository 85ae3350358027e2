' Builds a Word schedule of the supports on one or more power lines taken from the running CAD
' drawing. The handler connects to whichever CAD program progIDstr names, runs a chain of checks,
' and asks the user to confirm. It then loads each line named in Namelinii into DataGridView10 and
' copies the rows it keeps into the TCHPOSTR table. It fills the first table of a Word template
' from TCHPOSTR and saves the document. Every early exit jumps to ACABRA1, which stops thread1 and
' restores the toolbar and progress bar, so any new exit path should also go through that label.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Threading
Partial Public Class Form1
    Private Sub ToolStripMenuItem15_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.Click
        ' When Первоначальная.MOZHNO99 is 1, the whole routine is skipped and only the cleanup at
        ' ACABRA1 runs.
        If Первоначальная.MOZHNO99 = 1 Then GoTo ACABRA1
        Dim ka As String
        Dim ki As MsgBoxStyle
        Dim kl As MsgBoxResult
        Dim ss As String
        ' Each of the three CAD branches attaches to an already running instance through COM and
        ' keeps its active document in Activdoc, which every later drawing call uses. If the
        ' attach fails, the user sees a message and the routine ends. If the state query itself
        ' throws, the error is swallowed and the routine carries on.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch ex As Exception
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ACABRA1
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ACABRA1
                End If
            Catch ex As Exception
            End Try
        End If
        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch ex As Exception
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ACABRA1
            End Try
            Try
                ' NanoCAD exposes the busy state through GetState, while AutoCAD and BricsCAD use
                ' GetAcadState. The calls are late-bound, so each branch must use the member its
                ' own program provides.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ACABRA1
                End If
            Catch ex As Exception
            End Try
        End If
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch ex As Exception
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ACABRA1
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo ACABRA1
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            ' If the line-picker window Линии is still visible, the user has not confirmed a
            ' choice yet, so the routine stops instead of reading a stale selection.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ACABRA1
            End If
        Catch ex As Exception
        End Try
        Try
            ' linii = 0 means single-line mode, which needs a name in ComboBox6. linii = 1 is
            ' multi-line mode, which cannot be combined with the between-supports section option
            ' (RadioButton2).
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ACABRA1
            ElseIf linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ACABRA1
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label marks that the active CAD file is no longer the one named in
            ' ActName. Going on would read data from the wrong drawing.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + Chr(13) + "Активируйте: " + ActName + Chr(13) + "или обновите файл", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo ACABRA1
            End If
        Catch ex As Exception
        End Try
        ' Section mode needs at least one support number. Leaving only one box empty is allowed,
        ' because the bounds code below treats that side as open.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo ACABRA1
        End If
        ka = "Вы уверены, что хотите создать Ведомость опор в Word???"
        ki = MsgBoxStyle.YesNoCancel
        ss = "Сообщение"
        kl = MsgBox(ka, ki + MsgBoxStyle.Question + TopMostMsg, ss)
        ' With YesNoCancel the only answer that gets past this line is Yes.
        If kl = MsgBoxResult.No Or kl = MsgBoxResult.Cancel Or kl = MsgBoxResult.Abort Or kl = MsgBoxResult.Ignore Then GoTo ACABRA1
        ' MASHMOZHNO is held at 1 only while the two custom drawing properties below are copied
        ' into ComboBox14 and TextBox16.
        MASHMOZHNO = 1
        Try
            Dim MASHINFO As String = ""
            ' The scale is read from the drawing's custom property. If reading it throws, the
            ' catch adds the property with the current ComboBox14 text, so the next run finds it.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", MASHINFO)
            ComboBox14.Text = MASHINFO
            ' The combo index picks the divisor MASHTAB used for the values written to column 6.
            ' For example, index 1 gives 5, so a measured 250 becomes 50. Text that matches no
            ' list item leaves SelectedIndex at -1 and keeps the previous MASHTAB.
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
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
            Exit Try
        End Try
        Try
            Dim MASHINFO As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", MASHINFO)
            ' The coefficient is stored in the drawing with a decimal point but shown in TextBox16
            ' with a comma. The catch converts it back to a point when it creates the missing
            ' property.
            TextBox16.Text = MASHINFO.Replace(".", ",")
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
            Exit Try
        End Try
        MASHMOZHNO = 0
        ' ot, ot1 and ot2 describe the section filter. ot = 1 turns it on, and ot1 and ot2 are the
        ' inclusive lower and upper support codes it keeps.
        Dim ot As Integer = 0
        Dim ot1 As Integer = 0
        Dim ot2 As Integer = 0
        Try
            If RadioButton2.Checked = True And linii = 0 Then
                ot = 1
                Dim LAD As String = ""
                ' An empty "from" box leaves the lower bound at 0, so the section starts at the
                ' first support.
                If TextBox7.Text = "" Then
                    ot1 = 0
                Else
                    LAD = TextBox7.Text
                    ' The digit groups found in the text are packed into one comparable code. One
                    ' number n gives n*100000, two give a*100000+b, and three give
                    ' a*100000+b*1000+c. For example, "12" gives 1200000 and "12/3" gives 1200003.
                    ' Any other count of groups leaves the bound at 0.
                    Dim numbers As String() = Regex.Matches(LAD, "[0-9]+(\[0-9]+)?").Cast(Of Object).[Select](Function(M) DirectCast(M, Match)).[Select](Of String)(Function(M) M.Groups(0).Value).ToArray()
                    If numbers.Length = 1 Then
                        ot1 = CDbl(numbers(0)) * 100000
                    End If
                    If numbers.Length = 2 Then
                        ot1 = CDbl(numbers(0)) * 100000 + CDbl(numbers(1))
                    End If
                    If numbers.Length = 3 Then
                        ot1 = CDbl(numbers(0)) * 100000 + CDbl(numbers(1)) * 1000 + CDbl(numbers(2))
                    End If
                End If

                If TextBox8.Text = "" Then
                    ' An empty "to" box sets the upper bound to 100000000, which leaves the
                    ' section open at the end.
                    ot2 = 100000000
                Else
                    LAD = TextBox8.Text
                    Dim numbers As String() = Regex.Matches(LAD, "[0-9]+(\[0-9]+)?").Cast(Of Object).[Select](Function(M) DirectCast(M, Match)).[Select](Of String)(Function(M) M.Groups(0).Value).ToArray()
                    If numbers.Length = 1 Then
                        ot2 = CDbl(numbers(0)) * 100000
                    End If
                    If numbers.Length = 2 Then
                        ot2 = CDbl(numbers(0)) * 100000 + CDbl(numbers(1))
                    End If
                    If numbers.Length = 3 Then
                        ot2 = CDbl(numbers(0)) * 100000 + CDbl(numbers(1)) * 1000 + CDbl(numbers(2))
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Dim otok As Integer = 0
        Dim otok00 As String = ""
        Dim troika(0 To 2) As Double
        Dim troika00(0 To 2) As Double
        ' minmin, maxmax, minminx, maxmaxx, troika, troika00 and otok00 are declared but not read
        ' in this routine. otok becomes 1 once at least one line yields rows.
        Dim minmin As Double = 1000000000
        Dim maxmax As Double = -100000000
        Dim minminx As Double = 1000000000
        Dim maxmaxx As Double = -100000000
        Dim Brirolio As Object = Nothing
        ' RadioButton4 means the user picks the supports on screen instead of taking every support
        ' of the line.
        If RadioButton4.Checked = True Then
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' In NanoCAD, any existing selection is cleared first, so the on-screen pick
                    ' starts empty.
                    Activdoc.SendCommand("UnSelectAll" + Chr(13))
                Catch ex As Exception
                End Try
            End If
            Try
                ' The CAD main window is brought to the front so the user can pick in it. NanoCAD
                ' is looked up under two process names. If no process is found, the index throws
                ' and the window is simply not activated.
                Dim proc As New Process
                If progIDstr = "AutoCAD.Application" Then
                    proc = Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        proc = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        proc = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    proc = Process.GetProcessesByName("bricscad")(0)
                End If
                SetForegroundWindow(proc.MainWindowHandle)
            Catch ex As Exception
            End Try
            Try
                MsgBox("Выберите опоры в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch ex As Exception
            End Try
            Try
                Dim selectionSets As Object
                Dim item As Object
                selectionSets = Activdoc.SelectionSets
                For Each item In selectionSets
                    If item.Name = "Brirolio72" Then
                        item.Delete()
                        Exit For
                    End If
                Next item
                ' The filter pairs group code 0 (entity type) with "insert", so the on-screen pick
                ' only accepts block references.
                Dim GroupVvod(0 To 0) As Short
                Dim filterValue(0 To 0) As Object
                GroupVvod(0) = 0
                filterValue(0) = "insert"
                ' Adding a set under a name that already exists fails in AutoCAD-style COM, so any
                ' leftover "Brirolio72" is deleted first.
                Brirolio = Activdoc.SelectionSets.Add("Brirolio72")
                Brirolio.SelectOnScreen(GroupVvod, filterValue)
                ' An empty pick, or any error while creating the set, ends the routine. Brirolio
                ' stays Nothing unless RadioButton4 is checked.
                If Brirolio.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo ACABRA1
                End If
            Catch ex As Exception
                GoTo ACABRA1
            End Try
        End If
        ' TCHPOSTR holds the rows for Word and RRR counts the rows filled. Column 0 is unused, and
        ' columns 1–6 and 8 go to the same-numbered Word table columns. Each line adds a heading
        ' row, such as "1." with the line name, and then one row per kept support.
        Dim TCHPOSTR(0 To 10000, 0 To 8) As Object
        Dim RRR As Integer = 0
        Try
            If Namelinii <> "" Then
                ' Namelinii lists the line names separated by "^". Each name is processed in turn
                ' and vl+1 gives its number in the heading.
                Dim masvl As String() = Namelinii.Split("^")
                For vl = 0 To masvl.Length - 1
                    Dim vibor As Integer = 0
                    Dim text00 As String = ""
                    Dim vibor1 As Integer = 0
                    Try
                        ' OKOF = 0 means DataGridView10 has not been filled for this line yet.
                        ' MASSIVVIBPAM fills it from the picked blocks, and MASSIVPAM fills it
                        ' from the whole line. After loading, OKOF becomes 1. When OKOF is already
                        ' 1, the progress bar is set up and the toolbar buttons are hidden until
                        ' ACABRA1 shows them again.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(masvl(vl), Brirolio)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(masvl(vl))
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
                        ' Support numbers in column 3 that occur more than once are collected,
                        ' each wrapped in spaces. The Contains check lists each repeated number
                        ' only once. For example, numbers 1, 2, 2, 3, 3 give " 2  3 ".
                        For ts = 0 To DataGridView10.RowCount - 2
                            If text00.Contains(" " + DataGridView10(3, ts).Value + " ") = False Then
                                For ts1 = ts + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10(3, ts).Value = DataGridView10(3, ts1).Value Then
                                        text00 = text00 + " " + DataGridView10(3, ts).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If text00 <> "" Then
                            text00 = "На трассе: " + masvl(vl) + "-одинаковые опоры №:" + text00
                            ka = text00 + Chr(13) + "Продолжить???"
                            ss = "Сообщение"
                            kl = MsgBox(ka, ki + MsgBoxStyle.Question + TopMostMsg, ss)
                            ' Declining here skips the rest of this line only. Control goes to
                            ' ACABRA, which resets the grid when needed and moves on to the next
                            ' name.
                            If kl = MsgBoxResult.No Or kl = MsgBoxResult.Cancel Or kl = MsgBoxResult.Abort Or kl = MsgBoxResult.Ignore Then GoTo ACABRA
                        End If
                    Catch ex As Exception
                    End Try
                    If DataGridView10.RowCount <> 0 Then
                        For r = 0 To DataGridView10.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            ToolStripProgressBar1.PerformStep()
                            Dim WW2 As Integer = 0
                            If ot = 1 Then
                                ' In section mode, rows whose number is "-//-" are never kept.
                                ' Other rows are kept when their column 38 code lies between ot1
                                ' and ot2 inclusive.
                                If DataGridView10(3, r).Value <> "-//-" Then
                                    If ot1 <= DataGridView10(38, r).Value And ot2 >= DataGridView10(38, r).Value Then WW2 = 1
                                End If
                            Else
                                WW2 = 1
                            End If
                            If WW2 = 1 Then
                                Dim VIBRANG As Object = Nothing
                                VIBRANG = DataGridView10(1, r).Value
                                ' vibor1 is still 0 before the first kept row of a line, so the
                                ' heading row is written exactly once per line, just above it.
                                If vibor1 = 0 Then
                                    TCHPOSTR(RRR, 1) = CStr(vl + 1) + "."
                                    TCHPOSTR(RRR, 2) = masvl(vl)
                                    TCHPOSTR(RRR, 3) = DataGridView10(8, r).Value
                                    TCHPOSTR(RRR, 4) = ""
                                    TCHPOSTR(RRR, 5) = ""
                                    TCHPOSTR(RRR, 6) = ""
                                    TCHPOSTR(RRR, 7) = ""
                                    TCHPOSTR(RRR, 8) = ""
                                    RRR = RRR + 1
                                End If
                                ' Column 4 takes the grid value at column DISTANCE. That value is
                                ' also the key used to find the support in
                                ' Первоначальная_База.DataGridView3.
                                TCHPOSTR(RRR, 1) = DataGridView10(3, r).Value
                                TCHPOSTR(RRR, 4) = DataGridView10(DISTANCE, r).Value
                                Try
                                    TCHPOSTR(RRR, 3) = DataGridView10(8, r).Value
                                    ' Column 6 is the first element of the column-1 object divided
                                    ' by MASHTAB and formatted with Первоначальная.OKRUGLENIE.
                                    ' Rows of the "only support" type get "--//--" instead.
                                    If DataGridView10(6, r).Value <> "2. Только опора" Then
                                        TCHPOSTR(RRR, 6) = Format(CDbl(VIBRANG(0).value) / MASHTAB, Первоначальная.OKRUGLENIE)
                                    Else
                                        TCHPOSTR(RRR, 6) = "--//--"
                                    End If
                                Catch ex As Exception
                                End Try
                                Try
                                    ' For supports that are not branches, the first DataGridView3
                                    ' row whose column 1 equals the DISTANCE value gives the type
                                    ' (column 2) and a replacement column-3 value (column 20). If
                                    ' no row matches, the earlier column-3 value and the blanks
                                    ' stay.
                                    If DataGridView10(6, r).Value <> "3. Ответвление" And DataGridView10(6, r).Value <> "6. Ответвление (без выноски провода)" Then
                                        For ttp = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                            If Первоначальная_База.DataGridView3(1, ttp).Value = DataGridView10(DISTANCE, r).Value Then
                                                TCHPOSTR(RRR, 2) = Первоначальная_База.DataGridView3(2, ttp).Value
                                                TCHPOSTR(RRR, 3) = Первоначальная_База.DataGridView3(20, ttp).Value
                                                Try
                                                    If DataGridView10(18, r).Value <> "" And DataGridView10(18, r).Value <> "0" Then
                                                        ' Grid column 18 holds "*"-separated parts. The
                                                        ' third part is the post count written to column 5,
                                                        ' and it falls back to "0" when the value is empty,
                                                        ' "0" or has fewer than three parts.
                                                        Dim mps() As String = DataGridView10(18, r).Value.ToString.Split("*")
                                                        If mps.Length > 2 Then
                                                            TCHPOSTR(RRR, 5) = mps(2)
                                                        Else
                                                            TCHPOSTR(RRR, 5) = "0"
                                                        End If
                                                    Else
                                                        TCHPOSTR(RRR, 5) = "0"
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                                Try
                                                    Dim mps() As String = DataGridView10(18, r).Value.ToString.Split("*")
                                                    ' Columns 4 and 6 of DataGridView3 are parallel "^"
                                                    ' lists. The tag at the index whose value equals the
                                                    ' first two column-18 parts joined by "*" goes to
                                                    ' column 8. If nothing matches, column 8 stays
                                                    ' empty.
                                                    Dim mpsval() As String = Первоначальная_База.DataGridView3(4, ttp).Value.ToString.Split("^")
                                                    Dim mpstag() As String = Первоначальная_База.DataGridView3(6, ttp).Value.ToString.Split("^")
                                                    For mm = 0 To mpsval.Length - 1
                                                        If mpsval(mm) = mps(0) + "*" + mps(1) Then
                                                            TCHPOSTR(RRR, 8) = mpstag(mm)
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
                                    ' Branch rows take their text from the column-17 object. Its
                                    ' DISTANCE element's text is split on ";": part 0 carries the
                                    ' power with a phase marker, and part 1 carries the line
                                    ' number. Marker №1, №2 and №3 map to phases A, B and C, and
                                    ' the marker is stripped from the power. Only rows marked
                                    ' "Отв. №" in column 2 get this text. Other branch rows get a
                                    ' fixed label.
                                    If DataGridView10(6, r).Value = "3. Ответвление" Or DataGridView10(6, r).Value = "6. Ответвление (без выноски провода)" Then
                                        If DataGridView10(2, r).Value = "Отв. №" Then
                                            Dim TXT As Object = DataGridView10(17, r).Value
                                            Dim MASOTV() As String = TXT(DISTANCE).TextString.ToString.Split(";")
                                            If MASOTV(0).Contains("3ф.") Then
                                                TCHPOSTR(RRR, 2) = "Ответвление 3ф." + Chr(13) + "Линия №" + MASOTV(1) + Chr(13) + "P=" + MASOTV(0).Replace(" (3ф.)", "") + " кВт"
                                            Else
                                                If MASOTV(0).Contains("(1ф.№1)") Then
                                                    TCHPOSTR(RRR, 2) = "Ответвление 1ф. (ф. А)" + Chr(13) + "Линия №" + MASOTV(1) + Chr(13) + "P=" + MASOTV(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                End If
                                                If MASOTV(0).Contains("(1ф.№2)") Then
                                                    TCHPOSTR(RRR, 2) = "Ответвление 1ф. (ф. B)" + Chr(13) + "Линия №" + MASOTV(1) + Chr(13) + "P=" + MASOTV(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                End If
                                                If MASOTV(0).Contains("(1ф.№3)") Then
                                                    TCHPOSTR(RRR, 2) = "Ответвление 1ф. (ф. C)" + Chr(13) + "Линия №" + MASOTV(1) + Chr(13) + "P=" + MASOTV(0).Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") + " кВт"
                                                End If
                                            End If
                                            ' The "--//--" placeholders keep branch rows out of
                                            ' the support count and post total computed while
                                            ' filling Word.
                                            TCHPOSTR(RRR, 3) = "--//--"
                                            TCHPOSTR(RRR, 4) = "--//--"
                                            TCHPOSTR(RRR, 5) = "--//--"
                                            TCHPOSTR(RRR, 8) = "--//--"
                                        Else
                                            TCHPOSTR(RRR, 2) = "Ответвление от опоры"
                                            TCHPOSTR(RRR, 3) = "--//--"
                                            TCHPOSTR(RRR, 4) = "--//--"
                                            TCHPOSTR(RRR, 5) = "--//--"
                                            TCHPOSTR(RRR, 8) = "--//--"
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                                RRR = RRR + 1
                                vibor1 = 1
                            End If
                        Next
                    End If
                    ' A line with no kept rows is only reported and adds nothing. Word is opened
                    ' only when at least one line set otok.
                    If vibor1 = 0 Then
                        MsgBox("НЕ обнаружена линия: " + masvl(vl), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        otok = 1
                    End If
ACABRA:
                    ' With picking or with several lines, the grid holds data for the current line
                    ' only. Clearing it and setting OKOF to 0 forces the next name to be loaded
                    ' fresh.
                    If RadioButton4.Checked = True Or masvl.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
            ' WordApp is declared outside the inner Try so the catch below can still make Word
            ' visible after a failure.
            Dim WordApp As New Object
            Try
                If RRR > 0 And otok = 1 Then
                    Dim WordDoc As New Object
                    Dim TABL As New Object
                    Dim MenPDF As Integer = 0
                    Try
                        ' The template in the put folder wins over the one under the startup
                        ' folder. Without either, nothing is created. MenPDF = 1 records that Word
                        ' was started here rather than attached, so only that instance is quit if
                        ' the user cancels the save.
                        If System.IO.File.Exists(put + "Ведомость опор.docx") Then
                            Try
                                WordApp = GetObject(, "Word.Application")
                            Catch
                                WordApp = CreateObject("Word.Application")
                                MenPDF = 1
                            End Try
                            WordDoc = WordApp.Documents.Open(put + "Ведомость опор.docx")
                        Else
                            If System.IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость опор.docx") Then
                                Try
                                    WordApp = GetObject(, "Word.Application")
                                Catch
                                    WordApp = CreateObject("Word.Application")
                                    MenPDF = 1
                                End Try
                                WordDoc = WordApp.Documents.Open(Application.StartupPath + "\Файлы\Ведомость опор.docx")
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo ACABRA1
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo ACABRA1
                    End Try
                    ' Word stays hidden while the table is filled and is shown after saving, or
                    ' when filling or saving fails.
                    WordApp.Visible() = False
                    SaveFileDialog1.FileName = "Ведомость опор"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                        Try
                            ' thread1 runs StartForm while the table is filled. It is aborted
                            ' after saving and again in the cleanup, and any errors from that are
                            ' ignored.
                            thread1 = New Thread(AddressOf StartForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try
                        ' Filling starts at table row 3 and adds a Word row whenever fd passes the
                        ' current row count. Column 7 is never written.
                        Dim fd As Integer = 3
                        TABL = WordDoc.Tables(1)
                        Dim INFOTOP As Integer = 0
                        Dim INFOTOS As Integer = 0
                        For ks = 0 To RRR - 1
                            If fd > TABL.Rows.Count Then TABL.Rows.Add()
                            TABL.Cell(fd, 1).Range.Text = TCHPOSTR(ks, 1)
                            TABL.Cell(fd, 2).Range.Text = TCHPOSTR(ks, 2)
                            TABL.Cell(fd, 3).Range.Text = TCHPOSTR(ks, 3)
                            TABL.Cell(fd, 4).Range.Text = TCHPOSTR(ks, 4)
                            ' INFOTOP counts rows with a real column-4 value, which means supports
                            ' and not headings or branches. INFOTOS sums the column-5 post counts
                            ' and skips any value CInt cannot convert. For example, counts 1, 2
                            ' and "--//--" give 2 supports and 3 posts.
                            If TCHPOSTR(ks, 4) <> "" And TCHPOSTR(ks, 4) <> "--//--" Then INFOTOP = INFOTOP + 1
                            If TCHPOSTR(ks, 5) <> "" And TCHPOSTR(ks, 5) <> "--//--" Then
                                Try
                                    INFOTOS = INFOTOS + CInt(TCHPOSTR(ks, 5))
                                Catch ex As Exception
                                End Try
                            End If
                            TABL.Cell(fd, 5).Range.Text = TCHPOSTR(ks, 5)
                            TABL.Cell(fd, 6).Range.Text = TCHPOSTR(ks, 6)
                            TABL.Cell(fd, 8).Range.Text = TCHPOSTR(ks, 8)
                            fd = fd + 1
                        Next
                        WordDoc.SaveAs(SaveFileDialog1.FileName)
                        WordDoc.Activate()
                        WordApp.Visible() = True
                        Try
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                        MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!" + Chr(13) + "Количество опор: " + CStr(INFOTOP) + " шт." + Chr(13) + "Количество стоек: " + CStr(INFOTOS) + " шт.", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ' If the save dialog is cancelled, the template is closed without writing
                        ' anything.
                        WordDoc.Close()
                        WordApp.Visible() = True
                        If MenPDF = 1 Then WordApp.Quit()
                    End If
                End If
            Catch ex As Exception
                WordApp.Visible() = True
                MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try
        Catch ex As Exception
        End Try
' Shared exit point for every outcome. It stops the helper thread and shows the toolbar items
' hidden during processing. It also hides the progress bar and resets its value before its
' maximum, so the value never goes above the maximum.
ACABRA1:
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
