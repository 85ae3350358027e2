' Builds an equipment statement (Ведомость оборудования) in Word for one or more lines, using the
' rows loaded into DataGridView10. It first checks that the CAD application named by progIDstr is
' running and idle and that the form's inputs are consistent, then asks the user to confirm. Next
' it computes optional section bounds from TextBox7 and TextBox8, optionally lets the user pick
' block inserts on screen, and processes each name in Namelinii. Each line gets one row of massiv,
' with its support numbers grouped into nine category columns, and massiv is then written into the
' first table of a Word template and saved under a name the user picks. It relies on shared form
' state such as progIDstr, AcadApp, Activdoc, OKOF, VEDOBORUD, MOZHNO and thread1, and every path,
' including each early exit, ends at the aaa label that restores the toolbar.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem24_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem24.Click
        ' When Первоначальная.MOZHNO99 is 1, nothing runs and control jumps straight to the
        ' cleanup at aaa. VB labels are case-insensitive, so the aaa and AAA targets used
        ' throughout are one and the same label.
        If Первоначальная.MOZHNO99 = 1 Then GoTo aaa

        ' Each of the three blocks attaches to the running instance registered under progIDstr. At
        ' most one block matches; an unrecognised progIDstr skips all three and leaves AcadApp and
        ' Activdoc as they were before this handler ran.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject throws when no instance is registered, and a failure reading
                ' ActiveDocument lands in the same Catch, so both are reported as the application
                ' not running.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo aaa
            End Try
            Try
                ' IsQuiescent is False while the application is still busy with a command. An
                ' exception from the state query itself is swallowed, and the report goes ahead.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo aaa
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
                MsgBox("Не запущен NanoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo aaa
            End Try
            Try
                ' NanoCAD is queried through GetState rather than GetAcadState; apart from that,
                ' the check matches the AutoCAD and BricsCAD blocks.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo aaa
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
                MsgBox("Не запущен BricsCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo aaa
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo aaa
                End If
            Catch ex As Exception
            End Try
        End If


        Try
            ' While the Линии form is visible the line choice is still open, so the user must
            ' confirm it there first. If reading the form fails, the exception is ignored and the
            ' check passes.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo AAA
            End If
        Catch ex As Exception
        End Try

        Try
            ' As the messages show, linii = 0 means a single line chosen in ComboBox6 and linii =
            ' 1 means several lines. The section between supports (RadioButton2) is refused in the
            ' several-lines mode.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo AAA
            End If
            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo AAA
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label marks that the active CAD file no longer matches ActName. The
            ' report is refused until that file is activated again or the data is refreshed.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & Chr(13) & "Активируйте: " & ActName & Chr(13) & "или обновите файл", vbCritical + vbSystemModal, "Ошибка")
                GoTo AAA
            End If
        Catch ex As Exception
        End Try
        ' Section mode needs at least one of the two support numbers; a missing bound gets a
        ' default further down.
        If RadioButton2.Checked = True And (TextBox7.Text = "" And TextBox8.Text = "") Then
            MsgBox("Введи НОМЕРА опор участка!!!", vbCritical + vbSystemModal, "Ошибка")
            GoTo AAA
        End If
        Dim mes As String
        Dim buts As MsgBoxStyle
        Dim tit As String
        Dim aaz As MsgBoxResult

        ' The message is shown with YesNoCancel, and the same buts value is reused later for the
        ' duplicate-support prompt.
        mes = "Вы уверены, что хотите получить Ведомость оборудования в Word???"
        buts = MsgBoxStyle.YesNoCancel
        tit = "Сообщение"
        aaz = MsgBox(mes, buts + vbInformation + TopMostMsg, tit)
        ' Only Yes continues; every other result compared here jumps to cleanup.
        If aaz = vbNo Or aaz = vbCancel Or aaz = vbAbort Or aaz = vbIgnore Then GoTo AAA
        ' proverkauch = 1 switches the row filter from taking every row to taking only rows whose
        ' column 38 lies between aaa123 and bbb123, inclusive at both ends.
        Dim proverkauch As Integer = 0
        Dim aaa123 As Integer = 0
        Dim bbb123 As Integer = 0

        Dim mas15561111 As String
        Try
            ' Bounds are computed only for a single line in section mode. In every other mode
            ' proverkauch stays 0, and both bounds are ignored.
            If RadioButton2.Checked = True And linii = 0 Then
                proverkauch = 1
                mas15561111 = ""
                ' An empty lower bound stays 0, so every key up to the upper bound qualifies.
                If TextBox7.Text = "" Then
                    aaa123 = 0
                Else

                    mas15561111 = TextBox7.Text
                    ' Each regex match begins with a run of digits, and its full text (group 0)
                    ' becomes one element of mm. Separators such as dots, dashes or spaces are
                    ' therefore dropped.
                    Dim hj As IEnumerable(Of Object) = Regex.Matches(mas15561111, "[0-9]+(\[0-9]+)?").Cast(Of Object)()
                    Dim das As IEnumerable(Of Match) = hj.Select(Function(M) DirectCast(M, Match))
                    Dim dfm As IEnumerable(Of String) = das.Select(Function(M) M.Groups(0).Value)
                    Dim mm As String() = dfm.ToArray

                    ' Up to three numbers are packed into one integer key: the first is weighted
                    ' by 100000 and, with three numbers, the second by 1000. For example, '12'
                    ' gives 1200000, '12.3' gives 1200003 and '12.3.4' gives 1203004. Zero
                    ' numbers, or more than three, leave aaa123 at 0.
                    If mm.Length = 1 Then
                        ' The Double result is narrowed implicitly to Integer. A first number of
                        ' 21475 or more exceeds the Integer range; the exception lands in the
                        ' empty Catch below, and any bound not yet computed keeps its earlier
                        ' value.
                        aaa123 = CDbl(mm(0)) * 100000
                    End If
                    If mm.Length = 2 Then
                        aaa123 = CDbl(mm(0)) * 100000 + CDbl(mm(1))
                    End If
                    If mm.Length = 3 Then
                        aaa123 = CDbl(mm(0)) * 100000 + CDbl(mm(1)) * 1000 + CDbl(mm(2))
                    End If

                End If

                If TextBox8.Text = "" Then
                    ' An empty upper bound becomes 100000000. With only TextBox7 filled, the
                    ' section then runs from that support up to any key below 100000000.
                    bbb123 = 100000000
                Else
                    ' The same parsing and packing as for the lower bound, so both bounds are
                    ' built alike before being compared with column 38.
                    mas15561111 = TextBox8.Text
                    Dim hj As IEnumerable(Of Object) = Regex.Matches(mas15561111, "[0-9]+(\[0-9]+)?").Cast(Of Object)()
                    Dim das As IEnumerable(Of Match) = hj.Select(Function(M) DirectCast(M, Match))
                    Dim dfm As IEnumerable(Of String) = das.Select(Function(M) M.Groups(0).Value)
                    Dim mm As String() = dfm.ToArray

                    If mm.Length = 1 Then
                        bbb123 = CDbl(mm(0)) * 100000
                    End If
                    If mm.Length = 2 Then
                        bbb123 = CDbl(mm(0)) * 100000 + CDbl(mm(1))
                    End If
                    If mm.Length = 3 Then
                        bbb123 = CDbl(mm(0)) * 100000 + CDbl(mm(1)) * 1000 + CDbl(mm(2))
                    End If


                End If
            End If
        Catch ex As Exception
        End Try

        Dim proverkalin As Integer = 0
        Dim mas2 As String = ""
        Dim massuglov(2) As Double
        Dim massuglov1(2) As Double

        Dim maxx As Double = 1000000000
        Dim maxy As Double = -100000000
        Dim maxx1 As Double = 1000000000
        Dim maxy1 As Double = -100000000
        Dim viborkaopor As Object = Nothing
        Dim osS As Object
        Dim procC As Process
        ' In selection mode (RadioButton4) the user picks supports in the drawing, and that
        ' selection is handed to MASSIVVIBPAM instead of the line-wide MASSIVPAM.
        If RadioButton4.Checked = True Then
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' NanoCAD is sent UnSelectAll first so that a selection left in the drawing
                    ' does not carry into the pick. Errors sending the command are ignored.
                    Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ex As Exception

                End Try
            End If
            Try
                ' The CAD main window is brought to the front so the user can pick straight away.
                ' The process is found by executable name, with NanoCAD tried as ncad and then
                ' nano. When no such process exists, the (0) index throws and the window is simply
                ' left where it is.
                procC = New Process
                If progIDstr = "AutoCAD.Application" Then procC = Process.GetProcessesByName("acad")(0)
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        procC = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception

                        procC = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then procC = Process.GetProcessesByName("bricscad")(0)
                SetForegroundWindow(procC.MainWindowHandle)
            Catch ex As Exception

            End Try
            Try
                ' The modal message gives the user a pause before picking; the pick itself starts
                ' with SelectOnScreen below.
                MsgBox("Выберите опоры в файле!", vbInformation + vbSystemModal, "Сообщение")
            Catch ex As Exception

            End Try

            viborkaopor = Nothing
            ' Any earlier set named Sokol72 is deleted first, because the ActiveX
            ' SelectionSets.Add fails for a name that already exists. The loop stops at the first
            ' match.
            Try
                osS = Activdoc.SelectionSets
                For Each viborkaopor In osS
                    If viborkaopor.Name = "Sokol72" Then
                        viborkaopor.Delete()
                        Exit For
                    End If
                Next

                ' A filter of DXF group code 0 (entity type) with the value insert limits the
                ' on-screen pick to block references.
                Dim ktipgru4 As Short() = New Short(0) {}
                Dim gvalgru4 As Object() = New Object(0) {}
                ktipgru4(0) = CType(0, Short)
                gvalgru4(0) = "insert"
                viborkaopor = Activdoc.SelectionSets.Add("Sokol72")
                viborkaopor.SelectOnScreen(ktipgru4, gvalgru4)

                ' An empty pick gives a notice and ends the command. Any error while building the
                ' set also ends it, with no message at all.
                If viborkaopor.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", vbInformation + vbSystemModal, "Сообщение")
                    GoTo AAA
                End If
            Catch
                GoTo AAA
            End Try
        End If

        ' ogd counts the massiv rows filled so far, and is also the number of lines later written
        ' to Word.
        Dim ogd As Integer = 0
        ' These are defaults for VEDOBORUD: a title in (0,0) and "0" in the flags (1..9, 0). With
        ' a flag of "0" a category stays out of the Word table; it is written only when its flag
        ' is "1".
        If VEDOBORUD(0, 0) = "" Then VEDOBORUD(0, 0) = "Ведомость оборудования"
        For i = 1 To 9
            If VEDOBORUD(i, 0) = "" Then VEDOBORUD(i, 0) = "0"
        Next
        ' massiv gets one row for each line that yields at least one qualifying grid row, starting
        ' at row 1, because ogd is incremented before use and row 0 is never written. Columns 0 to
        ' 8 collect '; '-joined support numbers per category, column 9 holds the item number such
        ' as '1.', and column DISTANCE holds the line name.
        Dim massiv(200, 10) As String
        Try
            ' Namelinii carries one or more line names separated by '^', and they are processed in
            ' order. When it is empty, ogd stays 0 and the Word step below is skipped.
            If Namelinii <> "" Then
                Dim mas As String() = Namelinii.Split("^")
                For zz = 0 To mas.Length - 1
                    Dim ogol As Integer = 0  'oglav proverka
                    Dim ProverkaOgl As String = ""
                    Dim ProverkaOgl1 As Integer = 0

                    Try
                        ' OKOF = 0 means DataGridView10 must still be filled for this line:
                        ' MASSIVVIBPAM with the picked inserts in selection mode, MASSIVPAM
                        ' otherwise, with their errors ignored. When OKOF is already 1, the loaded
                        ' grid is reused; instead, the progress bar is sized to its row count and
                        ' the toolbar buttons are hidden until cleanup.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(mas(zz), viborkaopor)
                                Catch ex As Exception

                                End Try
                            Else
                                Try
                                    MASSIVPAM(mas(zz))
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
                        ' Collects support numbers in column 3 that occur more than once.
                        ' Surrounding each number with spaces lets Contains list it only once; for
                        ' example, values 5, 7, 5, 5 give ' 5 '. The outer loop stops one row
                        ' early because the last row has no later rows to compare against.
                        For i = 0 To DataGridView10.RowCount - 2
                            If ProverkaOgl.Contains(" " & DataGridView10.Item(3, i).Value & " ") = False Then
                                For ii = i + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, i).Value = DataGridView10.Item(3, ii).Value Then
                                        ProverkaOgl = ProverkaOgl & " " & DataGridView10.Item(3, i).Value & " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If ProverkaOgl <> "" Then
                            ProverkaOgl = "На трассе: " & mas(zz) & "-одинаковые опоры №:" & ProverkaOgl
                            mes = ProverkaOgl & Chr(13) & "Продолжить???"
                            tit = "Сообщение"
                            aaz = MsgBox(mes, buts + vbInformation + TopMostMsg, tit)
                            ' Declining skips this line: no massiv row is built for it, but zzz
                            ' still clears the grid when required.
                            If aaz = vbNo Or aaz = vbCancel Or aaz = vbAbort Or aaz = vbIgnore Then GoTo zzz
                        End If
                    Catch ex As Exception

                    End Try
                    If DataGridView10.RowCount <> 0 Then
                        For i = 0 To DataGridView10.RowCount - 1

                            ' PerformStep does not go past Maximum, so extra steps when the bar
                            ' was not sized for this pass leave it full rather than failing.
                            ToolStripProgressBar1.PerformStep()
                            Dim proverka22 As Integer = 0
                            If proverkauch = 1 Then
                                ' In section mode, rows whose column 3 reads '-//-' never qualify,
                                ' and the rest must fall within the packed bounds. In every other
                                ' mode each row qualifies.
                                If DataGridView10.Item(3, i).Value <> "-//-" Then
                                    If aaa123 <= DataGridView10.Item(38, i).Value And bbb123 >= DataGridView10.Item(38, i).Value Then
                                        proverka22 = 1
                                    End If
                                End If
                            Else
                                proverka22 = 1
                            End If

                            If proverka22 = 1 Then 'если попали в нужный участок
                                Dim uch As String = DataGridView10.Item(21, i).Value
                                ' The first qualifying row of a line opens a new massiv row with
                                ' empty category cells, the item number zz + 1 followed by a dot,
                                ' and the line name. Later rows of the same line append to that
                                ' row.
                                If ProverkaOgl1 = 0 Then
                                    ogd = ogd + 1
                                    massiv(ogd, 0) = ""
                                    massiv(ogd, 1) = ""
                                    massiv(ogd, 2) = ""
                                    massiv(ogd, 3) = ""
                                    massiv(ogd, 4) = ""
                                    massiv(ogd, 5) = ""
                                    massiv(ogd, 6) = ""
                                    massiv(ogd, 7) = ""
                                    massiv(ogd, 8) = ""
                                    massiv(ogd, 9) = CType(zz + 1, String) & "."
                                    massiv(ogd, DISTANCE) = mas(zz)

                                End If
                                Dim nnn As String = ""
                                Try
                                    ' Finds the first row of Первоначальная_База.DataGridView3
                                    ' whose column 1 equals this row's DISTANCE column and whose
                                    ' column 11 equals its column 8. That row's column 22 supplies
                                    ' the category digits in nnn; it is read only when the grid
                                    ' has more than 23 columns and the cell is not DBNull. No
                                    ' match, or an error, leaves nnn empty.
                                    For mnm = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        If Первоначальная_База.DataGridView3.Item(1, mnm).Value = DataGridView10.Item(DISTANCE, i).Value And Первоначальная_База.DataGridView3.Item(11, mnm).Value = DataGridView10.Item(8, i).Value Then
                                            If Первоначальная_База.DataGridView3.Columns.Count > 23 Then
                                                If Первоначальная_База.DataGridView3.Item(22, mnm).Value IsNot DBNull.Value Then nnn = Первоначальная_База.DataGridView3.Item(22, mnm).Value
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                                ' Each digit found anywhere in nnn appends the support number to
                                ' one category column: 1 to column 6, 2 to 8, 3 to 0, 4 to 4, 8 to
                                ' 5, 5 to 1, 6 to 2 and 7 to 3. For example, nnn = '13' adds the
                                ' support to columns 6 and 0. The first value fills an empty cell,
                                ' and later values follow after '; '.
                                If nnn <> "" Then
                                    'стойки
                                    If nnn.Contains("1") = True Then
                                        If massiv(ogd, 6) = "" Then
                                            massiv(ogd, 6) = DataGridView10.Item(3, i).Value
                                        Else
                                            massiv(ogd, 6) = massiv(ogd, 6) & "; " & DataGridView10.Item(3, i).Value
                                        End If
                                    End If
                                    'растояки
                                    If nnn.Contains("2") = True Then
                                        If massiv(ogd, 8) = "" Then
                                            massiv(ogd, 8) = DataGridView10.Item(3, i).Value
                                        Else
                                            massiv(ogd, 8) = massiv(ogd, 8) & "; " & DataGridView10.Item(3, i).Value
                                        End If
                                    End If
                                    'изоляторы 
                                    If nnn.Contains("3") = True Then
                                        If massiv(ogd, 0) = "" Then
                                            massiv(ogd, 0) = DataGridView10.Item(3, i).Value
                                        Else
                                            massiv(ogd, 0) = massiv(ogd, 0) & "; " & DataGridView10.Item(3, i).Value
                                        End If
                                    End If
                                    'зажимы 
                                    If nnn.Contains("4") = True Then
                                        If massiv(ogd, 4) = "" Then
                                            massiv(ogd, 4) = DataGridView10.Item(3, i).Value
                                        Else
                                            massiv(ogd, 4) = massiv(ogd, 4) & "; " & DataGridView10.Item(3, i).Value
                                        End If
                                    End If
                                    'заземление 
                                    If nnn.Contains("8") = True Then
                                        If massiv(ogd, 5) = "" Then
                                            massiv(ogd, 5) = DataGridView10.Item(3, i).Value
                                        Else
                                            massiv(ogd, 5) = massiv(ogd, 5) & "; " & DataGridView10.Item(3, i).Value
                                        End If
                                    End If

                                    '----------------------------------------
                                    '5 стяжки 
                                    If nnn.Contains("5") = True Then
                                        If massiv(ogd, 1) = "" Then
                                            massiv(ogd, 1) = DataGridView10.Item(3, i).Value
                                        Else
                                            massiv(ogd, 1) = massiv(ogd, 1) & "; " & DataGridView10.Item(3, i).Value
                                        End If
                                    End If
                                    '6 кронштейн 
                                    If nnn.Contains("6") = True Then
                                        If massiv(ogd, 2) = "" Then
                                            massiv(ogd, 2) = DataGridView10.Item(3, i).Value
                                        Else
                                            massiv(ogd, 2) = massiv(ogd, 2) & "; " & DataGridView10.Item(3, i).Value
                                        End If
                                    End If
                                    '7 линия 
                                    If nnn.Contains("7") = True Then
                                        If massiv(ogd, 3) = "" Then
                                            massiv(ogd, 3) = DataGridView10.Item(3, i).Value
                                        Else
                                            massiv(ogd, 3) = massiv(ogd, 3) & "; " & DataGridView10.Item(3, i).Value
                                        End If
                                    End If
                                    '----------------------------------------
                                End If
                                ' Column 21 holds '^'-separated entries. An entry starting with
                                ' 'k]', for k from 1 to 8, appends the support number to massiv
                                ' column k, independently of nnn, so a support routed by both
                                ' sources can appear twice in one column. The values '0' and empty
                                ' mean there are no entries.
                                If uch <> "0" And uch <> "" Then

                                    Dim mas12 As String() = uch.Split("^")
                                    For uz = 0 To mas12.Length - 1

                                        '5 стяжки 
                                        If mas12(uz).StartsWith("1]") = True Then
                                            If massiv(ogd, 1) = "" Then
                                                massiv(ogd, 1) = DataGridView10.Item(3, i).Value
                                            Else
                                                massiv(ogd, 1) = massiv(ogd, 1) & "; " & DataGridView10.Item(3, i).Value
                                            End If
                                        End If
                                        '6 кронштейн 
                                        If mas12(uz).StartsWith("2]") = True Then
                                            If massiv(ogd, 2) = "" Then
                                                massiv(ogd, 2) = DataGridView10.Item(3, i).Value
                                            Else
                                                massiv(ogd, 2) = massiv(ogd, 2) & "; " & DataGridView10.Item(3, i).Value
                                            End If
                                        End If
                                        '7 линия 
                                        If mas12(uz).StartsWith("3]") = True Then
                                            If massiv(ogd, 3) = "" Then
                                                massiv(ogd, 3) = DataGridView10.Item(3, i).Value
                                            Else
                                                massiv(ogd, 3) = massiv(ogd, 3) & "; " & DataGridView10.Item(3, i).Value
                                            End If
                                        End If
                                        'стойки
                                        If mas12(uz).StartsWith("4]") = True Then
                                            If massiv(ogd, 4) = "" Then
                                                massiv(ogd, 4) = DataGridView10.Item(3, i).Value
                                            Else
                                                massiv(ogd, 4) = massiv(ogd, 4) & "; " & DataGridView10.Item(3, i).Value
                                            End If
                                        End If

                                        'заземление 
                                        If mas12(uz).StartsWith("5]") = True Then
                                            If massiv(ogd, 5) = "" Then
                                                massiv(ogd, 5) = DataGridView10.Item(3, i).Value
                                            Else
                                                massiv(ogd, 5) = massiv(ogd, 5) & "; " & DataGridView10.Item(3, i).Value
                                            End If
                                        End If


                                        'растояки
                                        If mas12(uz).StartsWith("6]") = True Then
                                            If massiv(ogd, 6) = "" Then
                                                massiv(ogd, 6) = DataGridView10.Item(3, i).Value
                                            Else
                                                massiv(ogd, 6) = massiv(ogd, 6) & "; " & DataGridView10.Item(3, i).Value
                                            End If
                                        End If

                                        'зажимы 
                                        If mas12(uz).StartsWith("7]") = True Then
                                            If massiv(ogd, 7) = "" Then
                                                massiv(ogd, 7) = DataGridView10.Item(3, i).Value
                                            Else
                                                massiv(ogd, 7) = massiv(ogd, 7) & "; " & DataGridView10.Item(3, i).Value
                                            End If
                                        End If

                                        'изоляторы 
                                        If mas12(uz).StartsWith("8]") = True Then
                                            If massiv(ogd, 8) = "" Then
                                                massiv(ogd, 8) = DataGridView10.Item(3, i).Value
                                            Else
                                                massiv(ogd, 8) = massiv(ogd, 8) & "; " & DataGridView10.Item(3, i).Value
                                            End If
                                        End If
                                    Next


                                End If

                                ' Marks that this line now has its massiv row, so its later rows
                                ' append to that row instead of opening a new one.
                                ProverkaOgl1 = 1
                            End If
                        Next
                    End If
                    ' A line with no qualifying rows gets only a notice and no massiv row.
                    ' proverkalin = 1 records that at least one line produced a row.
                    If ProverkaOgl1 = 0 Then
                        MsgBox("НЕ обнаружена линия: " & mas(zz), vbInformation + vbSystemModal, "Сообщение")
                    Else
                        proverkalin = 1
                    End If
zzz:
                    ' With picked inserts, or with several lines, the grid is cleared and OKOF
                    ' reset, so the next name is loaded afresh through MASSIVPAM or MASSIVVIBPAM.
                    ' A single line in list mode keeps its grid loaded, with OKOF left at 1.
                    If RadioButton4.Checked = True Or mas.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0

                    End If
                    ' The bar is shown full after each line, whatever number of steps were taken.
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum

                Next


            End If

            Try
                ' The dialog result is ignored. What decides the outcome is MOZHNO after the
                ' dialog closes: "0" cancels the report.
                Dim ff4r As New Ведомость_оборудования
                If ff4r.ShowDialog = Windows.Forms.DialogResult.OK Then
                End If
                If MOZHNO = "0" Then GoTo AAA
            Catch ex As Exception

            End Try


            Dim wordAppp As New Object
            Try
                ' Word is opened only when at least one line produced a massiv row.
                If ogd > 0 And proverkalin = 1 Then
                    Dim TableProekt As New Object
                    Dim wordb As New Object
                    Dim proverka456 As Integer = 0
                    Try
                        ' The template is taken from the put folder first, and otherwise from the
                        ' Файлы folder next to the executable. A running Word is reused through
                        ' GetObject; proverka456 = 1 records that this code started Word itself,
                        ' so that Word can be quit if the save is cancelled.
                        If System.IO.File.Exists(put & "Ведомость оборудования.docx") = True Then
                            Try
                                wordAppp = GetObject(, "Word.Application")
                            Catch ex As Exception
                                wordAppp = CreateObject("Word.Application")
                                proverka456 = 1
                            End Try
                            wordb = wordAppp.Documents.Open(put & "Ведомость оборудования.docx")
                        Else
                            If System.IO.File.Exists(Application.StartupPath & "\Файлы\" & "Ведомость оборудования.docx") = True Then
                                Try
                                    wordAppp = GetObject(, "Word.Application")
                                Catch ex As Exception
                                    wordAppp = CreateObject("Word.Application")
                                    proverka456 = 1
                                End Try
                                wordb = wordAppp.Documents.Open(Application.StartupPath & "\Файлы\" & "Ведомость оборудования.docx")
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + vbSystemModal, "Ошибка")
                                GoTo AAA
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo AAA
                    End Try


                    ' Hidden while the table is filled so the user cannot edit it midway, and
                    ' shown after saving, or when filling or saving fails.
                    wordAppp.Visible = False


                    SaveFileDialog1.FileName = "Ведомость оборудования"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                    ' Only a confirmed file name leads to filling the table; cancelling is handled
                    ' in the Else branch at the end.
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        Try
                            ' thread1 runs StartForm while the table is filled. It is aborted
                            ' after saving and again at cleanup, with any error ignored both
                            ' times.
                            thread1 = New System.Threading.Thread(AddressOf StartForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try


                        ' Writing starts at table row 2, leaving row 1 of the template's first
                        ' table untouched. A row is appended whenever the pointer runs past the
                        ' end, so the template may hold any number of spare rows.
                        Dim yyy123456 As Integer = 2
                        TableProekt = wordb.Tables(1)
                        Dim popp As Integer = 0 ' n kapy
                        Dim proverkang As Integer = 0  ' ВЕДЖТ  или нет
                        ' For each line, one header row gets the item number and line name. Then
                        ' each non-empty category whose VEDOBORUD flag is '1' gets its own row,
                        ' numbered with the item number plus ggg14, such as '1.1' and '1.2'.
                        ' Category column 0 uses VEDOBORUD row 9 and is written first, followed by
                        ' columns 1 to 8 with rows 1 to 8; VEDOBORUD(k, 1) supplies the row's
                        ' name.
                        For i = 1 To ogd  ' по всем линиям
                            If yyy123456 > TableProekt.Rows.Count Then TableProekt.Rows.Add
                            TableProekt.Cell(yyy123456, 1).Range.Text = massiv(i, 9)
                            TableProekt.Cell(yyy123456, 2).Range.Text = massiv(i, DISTANCE)
                            yyy123456 = yyy123456 + 1
                            Dim ggg14 As Integer = 1
                            If massiv(i, 0) <> "" And VEDOBORUD(9, 0) = "1" Then
                                If yyy123456 > TableProekt.Rows.Count Then TableProekt.Rows.Add
                                TableProekt.Cell(yyy123456, 1).Range.Text = massiv(i, 9) & ggg14  '1.1
                                TableProekt.Cell(yyy123456, 2).Range.Text = VEDOBORUD(9, 1)
                                TableProekt.Cell(yyy123456, 3).Range.Text = massiv(i, 0)  'строка с оборудованием
                                Dim ffg() As String
                                ffg = massiv(i, 0).Split(";")
                                ' The quantity is the number of ';'-separated entries; for
                                ' example, '12; 15; 18' gives 3. Empty cells are skipped above, so
                                ' the count is always at least 1.
                                TableProekt.Cell(yyy123456, 4).Range.Text = CType(ffg.Length, String) 'обЩЕЕ кол-во 
                                ' ggg14 advances only for rows actually written, so sub-numbers
                                ' stay consecutive when categories are skipped; for example, if
                                ' only columns 1 and 4 are written, they become '1.1' and '1.2'.
                                ggg14 = ggg14 + 1
                                yyy123456 = yyy123456 + 1
                            End If
                            If massiv(i, 1) <> "" And VEDOBORUD(1, 0) = "1" Then
                                If yyy123456 > TableProekt.Rows.Count Then TableProekt.Rows.Add
                                TableProekt.Cell(yyy123456, 1).Range.Text = massiv(i, 9) & ggg14
                                TableProekt.Cell(yyy123456, 2).Range.Text = VEDOBORUD(1, 1)
                                TableProekt.Cell(yyy123456, 3).Range.Text = massiv(i, 1)
                                Dim ffg() As String
                                ffg = massiv(i, 1).Split(";")
                                TableProekt.Cell(yyy123456, 4).Range.Text = CType(ffg.Length, String)
                                ggg14 = ggg14 + 1
                                yyy123456 = yyy123456 + 1
                            End If
                            If massiv(i, 2) <> "" And VEDOBORUD(2, 0) = "1" Then
                                If yyy123456 > TableProekt.Rows.Count Then TableProekt.Rows.Add
                                TableProekt.Cell(yyy123456, 1).Range.Text = massiv(i, 9) & ggg14
                                TableProekt.Cell(yyy123456, 2).Range.Text = VEDOBORUD(2, 1)
                                TableProekt.Cell(yyy123456, 3).Range.Text = massiv(i, 2)
                                Dim ffg() As String
                                ffg = massiv(i, 2).Split(";")
                                TableProekt.Cell(yyy123456, 4).Range.Text = CType(ffg.Length, String)
                                ggg14 = ggg14 + 1
                                yyy123456 = yyy123456 + 1
                            End If
                            If massiv(i, 3) <> "" And VEDOBORUD(3, 0) = "1" Then
                                If yyy123456 > TableProekt.Rows.Count Then TableProekt.Rows.Add
                                TableProekt.Cell(yyy123456, 1).Range.Text = massiv(i, 9) & ggg14
                                TableProekt.Cell(yyy123456, 2).Range.Text = VEDOBORUD(3, 1)
                                TableProekt.Cell(yyy123456, 3).Range.Text = massiv(i, 3)
                                Dim ffg() As String
                                ffg = massiv(i, 3).Split(";")
                                TableProekt.Cell(yyy123456, 4).Range.Text = CType(ffg.Length, String)
                                ggg14 = ggg14 + 1
                                yyy123456 = yyy123456 + 1
                            End If
                            If massiv(i, 4) <> "" And VEDOBORUD(4, 0) = "1" Then
                                If yyy123456 > TableProekt.Rows.Count Then TableProekt.Rows.Add
                                TableProekt.Cell(yyy123456, 1).Range.Text = massiv(i, 9) & ggg14
                                TableProekt.Cell(yyy123456, 2).Range.Text = VEDOBORUD(4, 1)
                                TableProekt.Cell(yyy123456, 3).Range.Text = massiv(i, 4)
                                Dim ffg() As String
                                ffg = massiv(i, 4).Split(";")
                                TableProekt.Cell(yyy123456, 4).Range.Text = CType(ffg.Length, String)
                                ggg14 = ggg14 + 1
                                yyy123456 = yyy123456 + 1
                            End If
                            If massiv(i, 5) <> "" And VEDOBORUD(5, 0) = "1" Then
                                If yyy123456 > TableProekt.Rows.Count Then TableProekt.Rows.Add
                                TableProekt.Cell(yyy123456, 1).Range.Text = massiv(i, 9) & ggg14
                                TableProekt.Cell(yyy123456, 2).Range.Text = VEDOBORUD(5, 1)
                                TableProekt.Cell(yyy123456, 3).Range.Text = massiv(i, 5)
                                Dim ffg() As String
                                ffg = massiv(i, 5).Split(";")
                                TableProekt.Cell(yyy123456, 4).Range.Text = CType(ffg.Length, String)
                                ggg14 = ggg14 + 1
                                yyy123456 = yyy123456 + 1
                            End If
                            If massiv(i, 6) <> "" And VEDOBORUD(6, 0) = "1" Then
                                If yyy123456 > TableProekt.Rows.Count Then TableProekt.Rows.Add
                                TableProekt.Cell(yyy123456, 1).Range.Text = massiv(i, 9) & ggg14
                                TableProekt.Cell(yyy123456, 2).Range.Text = VEDOBORUD(6, 1)
                                TableProekt.Cell(yyy123456, 3).Range.Text = massiv(i, 6)
                                Dim ffg() As String
                                ffg = massiv(i, 6).Split(";")
                                TableProekt.Cell(yyy123456, 4).Range.Text = CType(ffg.Length, String)
                                ggg14 = ggg14 + 1
                                yyy123456 = yyy123456 + 1
                            End If
                            If massiv(i, 7) <> "" And VEDOBORUD(7, 0) = "1" Then
                                If yyy123456 > TableProekt.Rows.Count Then TableProekt.Rows.Add
                                TableProekt.Cell(yyy123456, 1).Range.Text = massiv(i, 9) & ggg14
                                TableProekt.Cell(yyy123456, 2).Range.Text = VEDOBORUD(7, 1)
                                TableProekt.Cell(yyy123456, 3).Range.Text = massiv(i, 7)
                                Dim ffg() As String
                                ffg = massiv(i, 7).Split(";")
                                TableProekt.Cell(yyy123456, 4).Range.Text = CType(ffg.Length, String)
                                ggg14 = ggg14 + 1
                                yyy123456 = yyy123456 + 1
                            End If
                            If massiv(i, 8) <> "" And VEDOBORUD(8, 0) = "1" Then
                                If yyy123456 > TableProekt.Rows.Count Then TableProekt.Rows.Add
                                TableProekt.Cell(yyy123456, 1).Range.Text = massiv(i, 9) & ggg14
                                TableProekt.Cell(yyy123456, 2).Range.Text = VEDOBORUD(8, 1)
                                TableProekt.Cell(yyy123456, 3).Range.Text = massiv(i, 8)
                                Dim ffg() As String
                                ffg = massiv(i, 8).Split(";")
                                TableProekt.Cell(yyy123456, 4).Range.Text = CType(ffg.Length, String)
                                ggg14 = ggg14 + 1
                                yyy123456 = yyy123456 + 1
                            End If
                        Next
                        ' SaveAs writes the filled template to the chosen path. The document stays
                        ' open and is brought forward in the now visible Word.
                        wordb.SaveAs(SaveFileDialog1.FileName)
                        wordb.Activate()
                        wordAppp.Visible = True
                        Try
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                        MsgBox("Ведомость оборудования СФОРМИРОВАНА и открыта!!!", vbInformation + vbSystemModal, "Сообщение")
                    Else
                        ' On cancel the template is closed unsaved and Word is shown again. Word
                        ' is quit only when proverka456 shows that this code started it, so a Word
                        ' the user already had open keeps running.
                        wordb.Close()
                        wordAppp.Visible = True
                        If proverka456 = 1 Then
                            wordAppp.Quit()
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any failure while filling or saving leaves Word visible with whatever was
                ' written and shows the error text. Failures outside this block fall to the outer
                ' Catch, which shows nothing.
                wordAppp.Visible = True
                MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, vbCritical + vbSystemModal, "Ошибка")
            End Try
        Catch ex As Exception

        End Try
aaa:
        ' Every path reaches this point, including each early exit. Aborting thread1 is attempted
        ' even when no thread was started in this run, and the resulting error is ignored.
        Try
            thread1.Abort()
        Catch ex As Exception
        End Try

        ' Restores the buttons hidden while the grid was loaded, and hides and empties the
        ' progress bar, so the next run starts from the normal toolbar whichever path led here.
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
