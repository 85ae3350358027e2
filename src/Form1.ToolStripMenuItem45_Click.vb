' Builds a pole schedule drawing from pole data for one or more lines, working with whichever CAD
' application progIDstr names (AutoCAD, NanoCAD or BricsCAD). The handler first checks that the
' CAD application is running and idle and that the form inputs agree, then asks for confirmation.
' For each line name in Namelinii it reads the rows of DataGridView10 and collects them in the
' two-dimensional array arrayA, merging rows that share the same DISTANCE value, line and column 8
' value. It then opens the DWG template, writes arrayA into the first table in model space and
' saves the result under a new name. Shared form state such as OKOF, linii, Namelinii, AcadApp,
' Activdoc and thread1 links it to the rest of Form1, and every exit passes through label 1, which
' restores the toolbar.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Data.SQLite
Imports System.Net.Mail
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Threading
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Error handling relies on GoTo 1 rather than Return, so each early exit still runs the
    ''' toolbar and progress-bar restore at label 1.
    ''' </summary>
    Private Sub ToolStripMenuItem45_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem45.Click

        ' When Первоначальная.MOZHNO99 equals 1, all work is skipped and only the cleanup at label
        ' 1 runs.
        If Первоначальная.MOZHNO99 = 1 Then GoTo 1

        ' Each CAD block runs only when progIDstr matches its ProgID exactly. GetActiveObject
        ' throws if no instance is registered, and that throw becomes the "not running" message.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo 1
            End Try
            Try
                ' IsQuiescent is False while the CAD application is still inside a command. Any
                ' failure of the check itself is swallowed, so processing continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo 1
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
                GoTo 1
            End Try
            Try
                ' Unlike the AutoCAD and BricsCAD branches, the NanoCAD branch queries GetState
                ' instead of GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo 1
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
                GoTo 1
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                    GoTo 1
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            ' If the Линии list is still visible, the user has not yet confirmed a line choice, so
            ' the run stops.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception
        End Try

        Try
            ' With linii = 0 (single line), a name in ComboBox6 is required. With linii = 1
            ' (several lines), the between-poles mode of RadioButton2 is refused.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo 1
            End If
            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception
        End Try


        Try
            ' A red status label means the active drawing differs from the one the data was read
            ' from. The message names the expected file from ActName.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & vbCr & "Активируйте: " + ActName & vbCr & "или обновите файл", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception
        End Try

        ' Segment mode needs at least one pole number. Either box may be left empty, and an empty
        ' box gets an open bound below.
        If RadioButton2.Checked = True And (TextBox7.Text = "" And TextBox8.Text = "") Then
            MsgBox("Введи НОМЕРА опор участка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            GoTo 1
        End If

        Dim massage, title, defaultValue, myValue As String
        Dim style As MsgBoxStyle
        Dim response As MsgBoxResult
        ' Set prompt.
        massage = "Вы уверены, что хотите создать Ведомость опор в DWG???"
        ' Set buttons.
        style = vbYesNoCancel
        ' Set title.
        title = "Сообщение"
        ' Display message.
        response = MsgBox(massage, style + vbExclamation + TopMostMsg, title)
        ' Only a Yes answer continues to the gathering phase.
        If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then GoTo 1


        Dim vid As Integer = 0
        Dim numFrom As Integer = 0
        Dim numTo As Integer = 0


        Try
            ' vid = 1 turns on pole-range filtering. It applies only in segment mode with a single
            ' line.
            If RadioButton2.Checked = True And linii = 0 Then
                vid = 1

                Dim s1 As String = ""
                Dim match As Match
                Dim matches As MatchCollection

                If TextBox7.Text = "" Then
                    numFrom = 0
                Else
                    s1 = TextBox7.Text
                    ' Every run of digits in the text becomes one part, and the parts are packed
                    ' into one number for comparison with column 38 of the grid. One part gives
                    ' n*100000, two parts give a*100000+b, and three parts give a*100000+b*1000+c.
                    ' For example, "12" gives 1200000, "12/3" gives 1200003, and "12-3-4" gives
                    ' 1203004. Four or more parts leave the default of 0.
                    Dim lines1() As String = (From M As Object In Regex.Matches(s1, "[0-9]+(\[0-9]+)?") Select DirectCast(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                    If lines1.Length = 1 Then numFrom = CDbl(lines1(0)) * 100000
                    If lines1.Length = 2 Then numFrom = CDbl(lines1(0)) * 100000 + CDbl(lines1(1))
                    If lines1.Length = 3 Then numFrom = CDbl(lines1(0)) * 100000 + CDbl(lines1(1)) * 1000 + CDbl(lines1(2))
                End If
                If TextBox8.Text = "" Then
                    ' An empty upper box becomes 100000000, which lies above any key whose first
                    ' number is below 1000.
                    numTo = 100000000
                Else
                    s1 = TextBox8.Text
                    Dim lines2() As String = (From M As Object In Regex.Matches(s1, "[0-9]+(\[0-9]+)?") Select DirectCast(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                    If lines2.Length = 1 Then numTo = CDbl(lines2(0)) * 100000
                    If lines2.Length = 2 Then numTo = CDbl(lines2(0)) * 100000 + CDbl(lines2(1))
                    If lines2.Length = 3 Then numTo = CDbl(lines2(0)) * 100000 + CDbl(lines2(1)) * 1000 + CDbl(lines2(2))
                End If
            End If
        Catch ex As Exception
        End Try


        ' eo becomes 1 once any line yields at least one included row. Together with i1 > 0, it is
        ' required before the drawing is produced.
        Dim eo As Integer = 0

        Dim strnamepil As String = ""
        Dim SS(2) As Double
        Dim SS1(2) As Double
        Dim SSmin As Double = 1000000000
        Dim SSmax As Double = -100000000
        Dim SS1min As Double = 1000000000
        Dim SS1max As Double = -100000000

        Dim acSSet As Object
        acSSet = Nothing

        Dim intCode() As Short
        Dim varValue() As Object
        Dim filterType As Object
        Dim selectionFilter As Object


        ' RadioButton4 means the poles are picked on screen in the CAD drawing instead of being
        ' taken for the whole line.
        If RadioButton4.Checked = True Then

            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' NanoCAD gets UnSelectAll first, so an earlier selection does not carry into
                    ' the pick.
                    Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ex As Exception
                End Try

            End If

            Try

                Dim proc As Process = New Process()

                ' GetProcessesByName(...)(0) throws when no such process exists. The throw is
                ' caught, so the window switch is simply skipped. For NanoCAD, the "ncad" process
                ' name is tried before "nano".
                If progIDstr = "AutoCAD.Application" Then proc = Process.GetProcessesByName("acad")(0)

                If progIDstr = "NanoCAD.Application" Then
                    Try
                        proc = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        proc = Process.GetProcessesByName("nano")(0)
                    End Try
                End If

                If progIDstr = "BricscadApp.AcadApplication" Then proc = Process.GetProcessesByName("bricscad")(0)

                ' Brings the CAD main window to the front so the user can pick poles in it.
                SetForegroundWindow(proc.MainWindowHandle)

            Catch ex As Exception
            End Try

            Try
                MsgBox("Выберите опоры в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch ex As Exception
            End Try

            selectionFilter = Nothing

            Try

                ' Selection set names must be unique within a document. A leftover set with this
                ' name is deleted first so that the Add below does not fail.
                For Each acSSet In Activdoc.SelectionSets
                    If acSSet.Name = "Brirolio72" Then
                        acSSet.Delete()
                        Exit For
                    End If
                Next

                ' The filter uses DXF group code 0 (entity type) with the value "insert", so only
                ' block references can be picked.
                ReDim intCode(0)
                ReDim varValue(0)

                intCode(0) = 0
                varValue(0) = "insert"

                acSSet = Activdoc.SelectionSets.Add("Brirolio72")

                acSSet.SelectOnScreen(intCode, varValue)

                ' An empty pick aborts with a message. Any exception during selection aborts
                ' silently.
                If acSSet.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo 1
                End If

            Catch ex As Exception
                GoTo 1
            End Try

        End If

        ' Each arrayA row holds, by column: 1 the pole numbers joined by ", ", 2 and 3 the
        ' descriptive values, 4 the DISTANCE value (empty on line header rows), 5 the column 8
        ' value, 6 the count as text, and 7 the line name. Column 0 is not used, and i1 is the
        ' number of rows filled.
        Dim arrayA(10000, 8) As Object
        Dim i1 As Integer = 0

        Try

            ' Line names are separated by "^". When Namelinii is empty, nothing is gathered and no
            ' drawing is produced.
            If Namelinii <> "" Then
                Dim massiv As String() = Namelinii.Split(New Char() {"^"c})

                For i As Integer = 0 To massiv.Length - 1

                    Dim tmc As Integer = 0
                    Dim stroka As String = ""
                    Dim blok As Integer = 0

                    Try
                        ' With OKOF = 0, the routine for this line is called (the on-screen
                        ' variant receives acSSet) and OKOF is set to 1. Otherwise the progress
                        ' bar is set up and the toolbar buttons are hidden until label 1.
                        If OKOF = 0 Then


                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(massiv(i), acSSet)
                                Catch ex2 As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(massiv(i))
                                Catch ex2 As Exception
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
                    Catch ex2 As Exception
                    End Try

                    Try
                        ' Finds repeated pole numbers in column 3 by comparing each row with every
                        ' later row. Values are stored space-padded, so Contains lists each repeat
                        ' only once. For example, the values 5, 7, 5, 5 give " 5 ".
                        For j As Integer = 0 To DataGridView10.RowCount - 2
                            If stroka.Contains(" " + DataGridView10(3, j).Value + " ") = False Then
                                For jj As Integer = j + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10(3, j).Value = DataGridView10(3, jj).Value Then
                                        stroka = stroka + " " + DataGridView10(3, j).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next

                        If stroka <> "" Then

                            stroka = "На трассе: " + massiv(i) + "-одинаковые опоры №:" + stroka
                            massage = stroka + vbCr + "Продолжить???"
                            title = "Сообщение"
                            response = MsgBox(massage, style + vbExclamation + TopMostMsg, title)
                            ' Declining jumps to label 3. This line's rows are then skipped, but
                            ' the grid reset and progress update still happen before the next
                            ' line.
                            If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then GoTo 3

                        End If
                    Catch ex As Exception
                    End Try


                    If DataGridView10.RowCount <> 0 Then

                        For l As Integer = 0 To DataGridView10.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            ToolStripProgressBar1.PerformStep()

                            Dim var As Integer = 0

                            ' In segment mode a row counts only if column 3 is not "-//-" and its
                            ' column 38 value lies within numFrom..numTo inclusive. In all other
                            ' modes every row counts.
                            If vid = 1 Then
                                If DataGridView10(3, l).Value <> "-//-" Then
                                    If numFrom <= DataGridView10(38, l).Value And numTo >= DataGridView10(38, l).Value Then var = 1
                                End If
                            Else
                                var = 1
                            End If


                            If var = 1 Then

                                Dim ssss As Object = Nothing

                                ssss = DataGridView10(1, l).Value

                                ' The first included row of each line adds a header row. That
                                ' header carries the line name, the row's column 8 value and an
                                ' empty column 4, which later numbers it as a whole number.
                                If blok = 0 Then
                                    arrayA(i1, 1) = ""
                                    arrayA(i1, 2) = massiv(i)
                                    arrayA(i1, 3) = DataGridView10(8, l).Value
                                    arrayA(i1, 4) = ""
                                    arrayA(i1, 5) = ""
                                    arrayA(i1, 6) = ""
                                    arrayA(i1, 7) = ""
                                    arrayA(i1, 8) = ""
                                    i1 = i1 + 1
                                End If

                                ' Rows whose column 6 names one of the two branch types add no
                                ' table entry, but they still mark the line as found through blok.
                                If DataGridView10(6, l).Value <> "3. Ответвление" And DataGridView10(6, l).Value <> "6. Ответвление (без выноски провода)" Then
                                    Dim net2 As Integer = 0
                                    ' Looks for an earlier entry with the same DISTANCE value,
                                    ' line and column 8 value. On a match, the pole number is
                                    ' appended and the count is raised. For example, poles 4 and 9
                                    ' sharing all three values give "4, 9" with a count of "2".
                                    For i2 As Integer = 0 To i1 - 1
                                        If arrayA(i2, 4) = DataGridView10(DISTANCE, l).Value And arrayA(i2, 7) = massiv(i) And arrayA(i2, 5) = DataGridView10(8, l).Value Then
                                            arrayA(i2, 1) = arrayA(i2, 1) + ", " + DataGridView10(3, l).Value
                                            arrayA(i2, 6) = CType(CType(arrayA(i2, 6), Double) + 1, String)
                                            net2 = 1
                                            Exit For
                                        End If
                                    Next
                                    If net2 = 0 Then
                                        arrayA(i1, 1) = DataGridView10(3, l).Value
                                        arrayA(i1, 7) = massiv(i)
                                        arrayA(i1, 4) = DataGridView10(DISTANCE, l).Value
                                        arrayA(i1, 6) = "1"
                                        Try
                                            arrayA(i1, 5) = DataGridView10(8, l).Value
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            ' A new entry takes its columns 2 and 3 from the
                                            ' Первоначальная_База.DataGridView3 row whose column 1
                                            ' equals the DISTANCE value (its columns 2 and 20). If
                                            ' no row matches, these stay as set earlier or empty.
                                            For i2 As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                If Первоначальная_База.DataGridView3(1, i2).Value = DataGridView10(DISTANCE, l).Value Then
                                                    arrayA(i1, 2) = Первоначальная_База.DataGridView3(2, i2).Value
                                                    arrayA(i1, 3) = Первоначальная_База.DataGridView3(20, i2).Value
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                        i1 = i1 + 1
                                    End If
                                End If
                                blok = 1

                            End If

                        Next
                    End If


                    ' blok still 0 means no row of this line passed the filters, so the line is
                    ' reported as not found and eo is left unchanged.
                    If blok = 0 Then
                        MsgBox("НЕ обнаружена линия: " + massiv(i), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        eo = 1
                    End If

3:
                    ' In on-screen mode or with several lines, the grid is cleared and OKOF is
                    ' reset so the next line triggers a fresh fill. A single line in the other
                    ' modes keeps both.
                    If RadioButton4.Checked = True Or massiv.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If

                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum



                Next
            End If


            Dim xlWorkbook As Object = Nothing
            Dim xlWorksheet As Object = Nothing

            Try
                ' After gathering, the drawing is produced only if at least one entry exists and
                ' at least one line was found.
                If i1 > 0 And eo = 1 Then

                    SaveFileDialog1.FileName = "Ведомость опор"
                    SaveFileDialog1.Filter = "(*.dwg)|*.dwg|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                        ' An existing file of the chosen name is refused rather than overwritten.
                        If File.Exists(SaveFileDialog1.FileName) = True Then
                            MsgBox("Файл с таким именем уже существует!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo 1
                        End If

                        Try
                            ' thread1 runs StartForm alongside the CAD work. It is aborted after
                            ' saving and again at label 1.
                            thread1 = New Thread(AddressOf StartForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try

                        ' xlWorkbook holds the CAD application object and xlWorksheet the opened
                        ' document. For AutoCAD, the plain ProgID is tried first, then a versioned
                        ' one, then a new instance is created followed by a five-second pause.
                        If progIDstr = "AutoCAD.Application" Then
                            Try
                                xlWorkbook = Marshal.GetActiveObject(progIDstr)
                            Catch ex2 As Exception
                                Try
                                    xlWorkbook = Marshal.GetActiveObject("AutoCAD.Application.18.1")
                                Catch
                                    Try
                                        Dim accountTypeLib As Type = System.Type.GetTypeFromProgID("AutoCAD.Application")
                                        xlWorkbook = Activator.CreateInstance(accountTypeLib, True)

                                        xlWorksheet = xlWorkbook.ActiveDocument

                                        System.Threading.Thread.Sleep(5000)

                                    Catch
                                        MsgBox("Не получется запустить AutoCAD!!!!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        GoTo 1
                                    End Try
                                End Try
                            End Try
                        End If


                        ' NanoCAD has no versioned fallback: a running instance is used, or else a
                        ' new one is created.
                        If progIDstr = "NanoCAD.Application" Then
                            Try
                                xlWorkbook = Marshal.GetActiveObject(progIDstr)
                            Catch ex2 As Exception
                                Try
                                    Dim accountTypeLib As Type = System.Type.GetTypeFromProgID("NanoCAD.Application")
                                    xlWorkbook = Activator.CreateInstance(accountTypeLib, True)
                                Catch
                                    MsgBox("Не получется запустить NanoCAD!!!!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    GoTo 1
                                End Try
                            End Try
                        End If


                        ' For BricsCAD, a newly created instance gets a five-second pause and is
                        ' then made visible.
                        If progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                xlWorkbook = Marshal.GetActiveObject(progIDstr)
                            Catch ex2 As Exception
                                Try
                                    Dim accountTypeLib As Type = System.Type.GetTypeFromProgID("BricscadApp.AcadApplication")
                                    xlWorkbook = Activator.CreateInstance(accountTypeLib, True)

                                    xlWorksheet = xlWorkbook.ActiveDocument

                                    System.Threading.Thread.Sleep(5000)

                                    xlWorkbook.Visible = True

                                Catch
                                    MsgBox("Не получется запустить BricsCAD!!!!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    GoTo 1
                                End Try
                            End Try
                        End If


                        Try
                            ' The template is looked up first in the folder held in put, then in
                            ' Файлы under the startup path. The True argument opens it read-only,
                            ' and the filled copy is written later with SaveAs.
                            If File.Exists(put + "Ведомость опор №2.dwg") = True Then
                                xlWorksheet = xlWorkbook.Documents.Open(put + "Ведомость опор №2.dwg", True)
                                xlWorkbook.Visible = True
                            Else
                                If File.Exists(Application.StartupPath + "\Файлы\Ведомость опор №2.dwg") = True Then
                                    xlWorksheet = xlWorkbook.Documents.Open(Application.StartupPath + "\Файлы\Ведомость опор №2.dwg", True)
                                    xlWorkbook.Visible = True
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                    GoTo 1
                                End If
                            End If
                        Catch ex As Exception
                            MsgBox("Программа не может ОТКРЫТЬ шаблон!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo 1
                        End Try


                        Dim xlsheet As Integer = 3
                        Dim page As Integer = 0
                        Dim nomer As Integer = 0


                        Try
                            Dim activeSheet As Object = Nothing
                            Dim table1 As Object = Nothing
                            activeSheet = xlWorksheet.ModelSpace
                            ' Model space is scanned for the first object whose ObjectName is
                            ' "AcDbTable". Only that table is filled, because Exit For ends the
                            ' scan after it.
                            For i44 As Object = 0 To activeSheet.Count - 1
                                If activeSheet.Item(i44).ObjectName = "AcDbTable" Then

                                    table1 = activeSheet.Item(i44)
                                    Try
                                        ' Suppressing regeneration avoids redrawing the table
                                        ' after every cell change. It is switched back on and the
                                        ' table is recomputed once after filling.
                                        table1.RegenerateTableSuppressed = True
                                    Catch ex As Exception
                                    End Try


                                    ' Entry a is written to table row a+2. Whenever a+2 would
                                    ' reach the row count, one row of height 8 is inserted before
                                    ' the last row. For example, a 4-row table with 5 entries
                                    ' grows to 7 rows, so indices 2 to 6 exist.
                                    For j As Integer = 0 To i1 - 1
                                        If j + 2 >= table1.Rows Then
                                            table1.InsertRows(table1.Rows - 1, 8, 1)
                                        End If
                                    Next


                                    Dim oo As Integer = 1
                                    Dim ii As Integer = 1

                                    ' Header rows (empty column 4) are numbered 1, 2, 3, and the
                                    ' entries under each header are numbered as the header number
                                    ' plus a sub-index. For example, a header, two entries, a
                                    ' header and one entry give 1, 1.1, 1.2, 2, 2.1.
                                    For a As Integer = 0 To i1 - 1

                                        If arrayA(a, 4) = "" Or arrayA(a, 4) = Nothing Then
                                            table1.SetText(a + 2, 0, CType(oo, String))
                                            oo = oo + 1
                                            ii = 1
                                        Else
                                            table1.SetText(a + 2, 0, CType(oo - 1, String) + "." + CType(ii, String))
                                            ii = ii + 1
                                        End If

                                        ' Table columns 1 to 5 receive arrayA columns 2, 3, 4, 6
                                        ' and 1. Missing values leave the template cell as it was.
                                        If arrayA(a, 2) <> Nothing Then
                                            table1.SetText(a + 2, 1, arrayA(a, 2))
                                        End If

                                        If arrayA(a, 3) <> Nothing Then
                                            table1.SetText(a + 2, 2, arrayA(a, 3))
                                        End If

                                        If arrayA(a, 4) <> Nothing Then
                                            table1.SetText(a + 2, 3, arrayA(a, 4))
                                        End If

                                        If arrayA(a, 6) <> Nothing Then
                                            table1.SetText(a + 2, 4, arrayA(a, 6))
                                        End If

                                        If arrayA(a, 1) <> Nothing Then
                                            table1.SetText(a + 2, 5, arrayA(a, 1))
                                        End If


                                        xlsheet = xlsheet + 1
                                    Next
                                    Exit For
                                End If
                            Next
                            Try
                                table1.RegenerateTableSuppressed = False
                                table1.RecomputeTableBlock(True)
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try

                        ' The filled document is saved under the chosen name and left open in the
                        ' CAD application.
                        xlWorksheet.SaveAs(SaveFileDialog1.FileName)

                        Try
                            thread1.Abort()
                        Catch ex As Exception
                        End Try

                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                        MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                    End If
                End If

            Catch ex As Exception
                ' Failures in the drawing phase are reported with their message. Failures
                ' elsewhere in the gathering phase are swallowed by the outer Catch.
                MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try

        Catch ex As Exception
        End Try

1:

        ' Label 1 is reached by every early exit and by normal completion. The Abort is guarded
        ' because thread1 may not have been started in this call.
        Try
            thread1.Abort()
        Catch ex As Exception
        End Try

        ' Brings back the toolbar buttons hidden during gathering and empties the progress bar, so
        ' the form is usable again whatever path was taken.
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
