' Builds a Word schedule of line supports ("Ведомость опор") from the drawing open in a running
' AutoCAD, NanoCAD or BricsCAD. The menu handler attaches to the CAD application over COM, checks
' the form's state, and syncs the scale and coefficient with the drawing's custom properties. For
' each name in Namelinii it loads rows into DataGridView10, through MASSIVPAM or, with an
' on-screen selection, MASSIVVIBPAM, and tallies them into massivvda by type and span. The tallies
' fill table 1 of a .docx template, which is saved where the user chooses. Every early exit jumps
' to metka, which stops the progress thread and restores the toolbar.
Imports System.Runtime.InteropServices
Imports System.Data.SqlServerCe
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem83_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem83.Click
        ' When the shared MOZHNO99 flag is 1, nothing is done beyond the cleanup at metka.
        If Первоначальная.MOZHNO99 = 1 Then GoTo metka

        ' Only the branch matching progIDstr runs; it binds AcadApp and Activdoc to the already
        ' running instance, and a failed GetActiveObject means that CAD is not running.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End Try
            Try
                ' A busy CAD (not quiescent) aborts the run; an error while reading the state is
                ' ignored and the run continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka
            Catch ex As Exception
            End Try
        End If

        If progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End Try
            Try
                ' NanoCAD is queried through GetState, while the AutoCAD and BricsCAD branches
                ' call GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka
            Catch ex As Exception
            End Try
        End If

        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka
            Catch ex As Exception
            End Try
        End If
        ' The line list window must be closed (choice confirmed) before the schedule can be built.
        Try
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End If
        Catch ex As Exception
        End Try
        Try
            ' In single-line mode (linii = 0) a line name must be chosen in ComboBox6.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End If
            ' Multi-line mode (linii = 1) cannot be combined with the "section between supports"
            ' option, RadioButton2.
            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label marks that the active drawing is no longer the one named by
            ' ActName.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then MsgBox("Вы сменили активный файл" & Chr(13) & "Активируйте: " & ActName & Chr(13) & "или обновите файл", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : GoTo metka
        Catch ex As Exception
        End Try
        ' Section mode needs at least one of the two support numbers; an empty one is treated as
        ' an open end further down.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo metka
        End If
        Dim s1 As String
        s1 = "Вы уверены, что хотите создать Ведомость опор в Word???"
        Dim k1 As MsgBoxStyle
        k1 = MsgBoxStyle.YesNoCancel
        Dim t1 As String
        t1 = "Сообщение"
        Dim otvet1 As MsgBoxResult
        ' Adding 32 shows the question icon. Yes continues; every other answer leaves through
        ' metka.
        otvet1 = MsgBox(s1, k1 + 32 + TopMostMsg, t1)
        If otvet1 = MsgBoxResult.No Or otvet1 = MsgBoxResult.Cancel Or otvet1 = MsgBoxResult.Abort Or otvet1 = MsgBoxResult.Ignore Then GoTo metka

        ' MASHMOZHNO is held at 1 while ComboBox14 and TextBox16 are set from code below, and is
        ' reset to 0 once both are done.
        MASHMOZHNO = 1
        Try
            Dim lwsa As String = ""
            ' Reads the scale stored in the drawing's custom properties; if the key is missing,
            ' the Catch stores the current combo text instead, so the drawing and the form end up
            ' agreeing.
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", lwsa)
            ComboBox14.Text = lwsa
            ' Maps the list position to a scale factor, e.g. index 0 gives 10 and index 5 gives
            ' 0.2; any other index leaves MASHTAB unchanged.
            If ComboBox14.SelectedIndex = 0 Then MASHTAB = 10
            If ComboBox14.SelectedIndex = 1 Then MASHTAB = 5
            If ComboBox14.SelectedIndex = 2 Then MASHTAB = 2
            If ComboBox14.SelectedIndex = 3 Then MASHTAB = 1
            If ComboBox14.SelectedIndex = 4 Then MASHTAB = 0.5
            If ComboBox14.SelectedIndex = 5 Then MASHTAB = 0.2
        Catch ex As Exception
            ' Reached when GetCustomByKey throws, e.g. when the key does not exist yet.
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", ComboBox14.Text)
        End Try
        Try
            Dim lwsa As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", lwsa)
            ' The coefficient is stored with a dot separator and shown with a comma, and is
            ' converted in both directions.
            TextBox16.Text = lwsa.Replace(".", ",")
        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", "."))
        End Try
        MASHMOZHNO = 0

        Dim greg As Integer = 0
        Dim arga As Integer = 0
        Dim arga1 As Integer = 0
        Try
            ' greg = 1 marks section filtering. arga and arga1 become the lower and upper bounds
            ' compared with cell 38 of each grid row.
            If RadioButton2.Checked = True And linii = 0 Then
                greg = 1
                Dim stroka2 As String = ""
                If TextBox7.Text = "" Then
                    arga = 0
                Else
                    stroka2 = TextBox7.Text
                    ' Each run of digits in the typed support number becomes one element of
                    ' output3.
                    Dim output3 = (From M In System.Text.RegularExpressions.Regex.Matches(stroka2, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                    ' The digit runs are packed into one key: one run gives n*100000, two give
                    ' a*100000+b, three give a*100000+b*1000+c. E.g. "12/3" gives 1200003 and
                    ' "5.2.7" gives 502007. More than three runs leave arga at 0.
                    If output3.Length = 1 Then arga = CDbl(output3(0)) * 100000
                    If output3.Length = 2 Then arga = CDbl(output3(0)) * 100000 + CDbl(output3(1))
                    If output3.Length = 3 Then arga = CDbl(output3(0)) * 100000 + CDbl(output3(1)) * 1000 + CDbl(output3(2))
                End If
                If TextBox8.Text = "" Then
                    ' An empty end number sets the upper bound to 100000000, so the section runs
                    ' to the last support.
                    arga1 = 100000000
                Else
                    stroka2 = TextBox8.Text
                    Dim output3 = (From M In System.Text.RegularExpressions.Regex.Matches(stroka2, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                    If output3.Length = 1 Then arga1 = CDbl(output3(0)) * 100000
                    If output3.Length = 2 Then arga1 = CDbl(output3(0)) * 100000 + CDbl(output3(1))
                    If output3.Length = 3 Then arga1 = CDbl(output3(0)) * 100000 + CDbl(output3(1)) * 1000 + CDbl(output3(2))
                End If
            End If
        Catch ex As Exception
        End Try
        Dim ok2 As Integer = 0
        Dim ok3 As String = ""

        Dim ok4(2), ok5(2) As Double

        Dim minx As Double = 1000000000
        Dim maxx As Double = -100000000
        Dim miny As Double = 1000000000
        Dim maxy As Double = -100000000
        Dim selsokol As Object = Nothing
        ' RadioButton4 selects supports by picking them in the drawing instead of taking the whole
        ' line.
        If RadioButton4.Checked = True Then
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' Under NanoCAD any current selection is cleared first so it does not carry
                    ' into the pick.
                    Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ex As Exception
                End Try
            End If
            Try
                Dim pro As New Process
                ' The CAD main window is brought to the front by process name. NanoCAD is tried as
                ' "ncad" and then as "nano". If no such process exists, the indexing throws and
                ' the window is simply not activated.
                If progIDstr = "AutoCAD.Application" Then pro = Process.GetProcessesByName("acad")(0)
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        pro = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        pro = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then pro = Process.GetProcessesByName("bricscad")(0)
                SetForegroundWindow(pro.MainWindowHandle)
            Catch ex As Exception
            End Try
            Try
                MsgBox("Выберите опоры в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch ex As Exception
            End Try


            Dim slovar16 As Object = Nothing
            Try
                Dim ssets = Activdoc.SelectionSets
                ' A selection set with this name left from an earlier run is deleted first,
                ' because Add would fail on a name that already exists.
                For Each selsokol In ssets
                    If selsokol.Name = "Sokol72" Then selsokol.Delete() : Exit For
                Next
                Dim grPcode(0) As Short
                Dim grPdata(0) As Object
                grPcode(0) = 0
                ' The filter is DXF group code 0 = "insert", so only block references can be
                ' picked on screen.
                grPdata(0) = "insert"
                selsokol = Activdoc.SelectionSets.Add("Sokol72")
                ' Waits for the user's pick in the CAD window; an empty pick or any COM error ends
                ' the run.
                selsokol.SelectOnScreen(grPcode, grPdata)

                If selsokol.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo metka
                End If

            Catch
                GoTo metka
            End Try

        End If
        ' Each row of massivvda is one tally entry: column 1 is the support type from grid cell 8,
        ' 2 is the span from cell DISTANCE, 3 and 4 come from the reference table, and 5 is the
        ' count kept as a string. Columns 0, 6, 7 and 8 are not used here.
        Dim massivvda(10000, 8) As Object

        Dim schet_massiv As Integer = 0
        Try
            ' Namelinii holds one or more line names joined with "^", and each name is processed
            ' in turn.
            If Namelinii <> "" Then
                Dim stroka As String() = Namelinii.Split("^")
                For z = 0 To stroka.Length - 1
                    Dim k11 As Integer = 0
                    Dim stroka1 As String = ""
                    Dim smith As Integer = 0
                    Try
                        ' OKOF = 0 means the grid still has to be filled for this line; once it is
                        ' filled, OKOF is set to 1.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(stroka(z), selsokol)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(stroka(z))
                                Catch ex As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else
                            ' The progress bar is set up and the toolbar buttons are hidden only
                            ' when the grid was already loaded (OKOF = 1); metka always shows the
                            ' buttons again.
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
                        ' Collects support numbers (cell 3) that occur more than once. The space
                        ' padding in the Contains test keeps "1" from matching inside "11", and it
                        ' stops a number that is already listed from being added again.
                        For i = 0 To DataGridView10.RowCount - 2
                            If stroka1.Contains(" " + DataGridView10.Rows(i).Cells(3).Value + " ") = False Then
                                For ii = i + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Rows(i).Cells(3).Value = DataGridView10.Rows(ii).Cells(3).Value Then
                                        stroka1 = stroka1 + " " + DataGridView10.Rows(i).Cells(3).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If stroka1 <> "" Then
                            stroka1 = ("На трассе: " & stroka(z) & "-одинаковые опоры №:" & stroka1)

                            s1 = stroka1 & Chr(13) & "Продолжить???"
                            t1 = "Сообщение"
                            otvet1 = MsgBox(s1, k1 + 32 + TopMostMsg, t1)
                            ' Declining the duplicate warning skips the tally for this line only
                            ' and goes on to the grid reset at metka2.
                            If otvet1 = MsgBoxResult.No Or otvet1 = MsgBoxResult.Cancel Or otvet1 = MsgBoxResult.Abort Or otvet1 = MsgBoxResult.Ignore Then GoTo metka2
                        End If
                    Catch ex As Exception
                    End Try



                    If DataGridView10.RowCount <> 0 Then
                        For i = 0 To DataGridView10.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            ToolStripProgressBar1.PerformStep()
                            Dim ok_massiv As Integer = 0
                            ' In section mode, rows whose number cell is "-//-" are excluded, and
                            ' the others are kept only when their cell 38 key lies in [arga,
                            ' arga1], both ends included.
                            If greg = 1 Then
                                If DataGridView10.Rows(i).Cells(3).Value <> "-//-" Then
                                    If arga <= DataGridView10.Rows(i).Cells(38).Value And arga1 >= DataGridView10.Rows(i).Cells(38).Value Then ok_massiv = 1
                                End If
                            Else
                                ok_massiv = 1
                            End If

                            If ok_massiv = 1 Then
                                ' Rows typed as branch ("3. Ответвление" or "6. Ответвление (без
                                ' выноски провода)") are left out of the schedule.
                                If DataGridView10.Rows(i).Cells(6).Value <> "3. Ответвление" And DataGridView10.Rows(i).Cells(6).Value <> "6. Ответвление (без выноски провода)" Then
                                    If schet_massiv = 0 Then
                                        massivvda(schet_massiv, 1) = DataGridView10.Rows(i).Cells(8).Value
                                        ' The span value is also the key for looking up the row's
                                        ' parameters in Первоначальная_База.DataGridView3.
                                        massivvda(schet_massiv, 2) = DataGridView10.Rows(i).Cells(DISTANCE).Value 'ПРОЛЕТ
                                        Try
                                            If DataGridView10.Rows(i).Cells(6).Value <> "3. Ответвление" And DataGridView10.Rows(i).Cells(6).Value <> "6. Ответвление (без выноски провода)" Then
                                                For gh = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                    ' The first DataGridView3 row whose cell 1 equals
                                                    ' the span supplies column 3 from cell 2, and column
                                                    ' 4 from cell 20 with the support type text removed.
                                                    ' If no row matches, both columns stay empty.
                                                    If Первоначальная_База.DataGridView3.Rows(gh).Cells(1).Value = DataGridView10.Rows(i).Cells(DISTANCE).Value Then
                                                        massivvda(schet_massiv, 3) = Первоначальная_База.DataGridView3.Rows(gh).Cells(2).Value
                                                        massivvda(schet_massiv, 4) = Первоначальная_База.DataGridView3.Rows(gh).Cells(20).Value.ToString.Replace(massivvda(schet_massiv, 1), "")
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        massivvda(schet_massiv, 5) = "1"
                                    Else
                                        ' Later rows are merged into an existing entry with the
                                        ' same type and span, whose count goes up by one.
                                        ' Otherwise a new entry is filled the same way as the
                                        ' first one.
                                        Dim bitbit3 As Integer = 0
                                        For ii = 0 To schet_massiv - 1
                                            If massivvda(ii, 1) = DataGridView10.Rows(i).Cells(8).Value And massivvda(ii, 2) = DataGridView10.Rows(i).Cells(DISTANCE).Value Then
                                                ' Because the count is a string, it is converted to
                                                ' Integer, raised by one and stored back as text,
                                                ' e.g. "2" becomes "3".
                                                massivvda(ii, 5) = CStr(CInt(massivvda(ii, 5)) + 1)
                                                bitbit3 = 1
                                                Exit For
                                            End If
                                        Next
                                        If bitbit3 = 0 Then
                                            massivvda(schet_massiv, 1) = DataGridView10.Rows(i).Cells(8).Value
                                            massivvda(schet_massiv, 2) = DataGridView10.Rows(i).Cells(DISTANCE).Value 'ПРОЛЕТ
                                            Try
                                                If DataGridView10.Rows(i).Cells(6).Value <> "3. Ответвление" And DataGridView10.Rows(i).Cells(6).Value <> "6. Ответвление (без выноски провода)" Then
                                                    For gh = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView3.Rows(gh).Cells(1).Value = DataGridView10.Rows(i).Cells(DISTANCE).Value Then
                                                            massivvda(schet_massiv, 3) = Первоначальная_База.DataGridView3.Rows(gh).Cells(2).Value
                                                            massivvda(schet_massiv, 4) = Первоначальная_База.DataGridView3.Rows(gh).Cells(20).Value.ToString.Replace(massivvda(schet_massiv, 1), "")
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            massivvda(schet_massiv, 5) = "1"
                                        End If
                                    End If
                                    ' schet_massiv advances for every accepted row, including
                                    ' merged ones. A merge therefore leaves an empty slot, which
                                    ' the Word loop skips with its <> "" test.
                                    schet_massiv = schet_massiv + 1
                                    smith = 1
                                End If
                            End If
                        Next
                    End If
                    ' smith stays 0 when no row of this line passed the filters; ok2 = 1 records
                    ' that at least one line produced entries.
                    If smith = 0 Then
                        MsgBox("НЕ обнаружена линия: " & stroka(z), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ok2 = 1
                    End If

metka2:
                    ' In selection mode, or with several lines, the grid is cleared and OKOF is
                    ' reset so that the next line or run reloads its own rows.
                    If RadioButton4.Checked = True Or stroka.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If

                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If

            Dim oWord As New Object
            Try
                If schet_massiv > 0 And ok2 = 1 Then

                    Dim oDoc As New Object
                    Dim wdtable As New Object
                    Dim wrange As Object
                    Dim swolo2 As Integer = 0
                    Try
                        ' A template in the project folder (put) takes priority over the copy in
                        ' the program's "Файлы" folder; if neither exists the run stops.
                        If System.IO.File.Exists(put & "Ведомость опор №2.docx") Then
                            Try
                                ' A running Word is reused. swolo2 = 1 records that this code
                                ' started Word itself, so only in that case is Word quit after a
                                ' cancel.
                                oWord = GetObject(, "Word.Application")
                            Catch ex As Exception
                                oWord = CreateObject("Word.Application")
                                swolo2 = 1
                            End Try


                            oDoc = oWord.Documents.Open(put & "Ведомость опор №2.docx")
                        Else

                            If System.IO.File.Exists(Application.StartupPath + "\Файлы\" & "Ведомость опор №2.docx") Then
                                Try
                                    oWord = GetObject(, "Word.Application")
                                Catch ex As Exception
                                    oWord = CreateObject("Word.Application")
                                    swolo2 = 1
                                End Try


                                oDoc = oWord.Documents.Open(Application.StartupPath + "\Файлы\" & "Ведомость опор №2.docx")
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo metka
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo metka
                    End Try

                    ' Word stays hidden while the table is filled and is shown after saving, or
                    ' when filling or saving fails.
                    oWord.Visible = False
                    SaveFileDialog1.FileName = "Ведомость опор"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                    ' Cancelling the save dialog closes the template unchanged; no schedule is
                    ' written.
                    If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                        Try
                            ' StartForm runs on its own thread while the table is filled. It is
                            ' aborted after saving, and again at metka.
                            thread1 = New Thread(AddressOf StartForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try
                        Dim bitbit3 As Integer = 3
                        ' Filling starts at table row 3, so rows 1 and 2 of the template are
                        ' treated as the header. Rows are appended whenever bitbit3 passes the
                        ' table's current row count.
                        wdtable = oDoc.Tables(1)
                        For iiv = 0 To schet_massiv - 1
                            ' Each not-yet-written type opens a group. A heading row holds "type -
                            ' description" in column 2 with column 3 cleared, followed by one
                            ' numbered row per entry of that type.
                            If massivvda(iiv, 1) <> "" Then
                                Dim bbif As String = massivvda(iiv, 1)
                                If bitbit3 > wdtable.Rows.Count Then
                                    wdtable.Rows.Add()
                                End If
                                wrange = wdtable.Cell(bitbit3, 3)
                                wrange.Range.Text = ""
                                Dim lwsa1 As String = ""
                                ' The type's description is taken from the first
                                ' Первоначальная_База.DataGridView1 row whose cell 1 equals the
                                ' type, and stays empty when none matches.
                                For ii = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                    If Первоначальная_База.DataGridView1.Rows(ii).Cells(1).Value = massivvda(iiv, 1) Then
                                        lwsa1 = Первоначальная_База.DataGridView1.Rows(ii).Cells(2).Value
                                        Exit For
                                    End If
                                Next
                                wrange = wdtable.Cell(bitbit3, 2)
                                wrange.Range.Text = massivvda(iiv, 1) + " - " + lwsa1

                                bitbit3 = bitbit3 + 1


                                Dim vvvv As Integer = 1
                                ' Entries of the same type that come later in the array are pulled
                                ' into this group. E.g. entries (A, span1, 2), (B, span2, 1), (A,
                                ' span3, 1) give the rows: heading A, 1|..|span1|..|2,
                                ' 2|..|span3|..|1, heading B, 1|..|span2|..|1.
                                For i = iiv To schet_massiv - 1
                                    If bbif = massivvda(i, 1) Then

                                        If bitbit3 > wdtable.Rows.Count Then
                                            wdtable.Rows.Add()
                                        End If
                                        wrange = wdtable.Cell(bitbit3, 1)
                                        wrange.Range.Text = CStr(vvvv)
                                        wrange = wdtable.Cell(bitbit3, 2)
                                        wrange.Range.Text = massivvda(i, 3)
                                        wrange = wdtable.Cell(bitbit3, 3)
                                        wrange.Range.Text = massivvda(i, 2)
                                        wrange = wdtable.Cell(bitbit3, 4)
                                        wrange.Range.Text = massivvda(i, 4)
                                        wrange = wdtable.Cell(bitbit3, 5)
                                        wrange.Range.Text = massivvda(i, 5)

                                        vvvv = vvvv + 1

                                        ' Blanking the type marks the entry as written, so the
                                        ' outer loop skips it when it reaches that index.
                                        massivvda(i, 1) = ""

                                        bitbit3 = bitbit3 + 1
                                    End If
                                Next
                            End If
                        Next
                        Try
                            ' Heading rows are found by their empty column 3: an empty Word cell
                            ' reads as Chr(13) & Chr(7), the end-of-cell mark. Columns 1 to 11 of
                            ' such rows are merged into one wide cell. The loop stops before the
                            ' table's last row.
                            For bba As Object = 3 To wdtable.Rows.Count - 1
                                If wdtable.Cell(bba, 3).Range.Text = Chr(13) & Chr(7) Or wdtable.Cell(bba, 3).Range.Text = "" Then
                                    Dim bbe As Object = wdtable.Cell(bba, 1)
                                    ' Merge errors, e.g. from a table with fewer than 11 columns,
                                    ' end the merge pass, and the document is still saved.
                                    bbe.Merge(wdtable.Cell(bba, 11))
                                End If

                            Next bba
                        Catch
                        End Try
                        ' The filled template is saved under the name chosen by the user; the
                        ' template file on disk is not overwritten.
                        oDoc.SaveAs(SaveFileDialog1.FileName)
                        oDoc.Activate()
                        oWord.Visible = True

                        Try
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                        MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        oDoc.Close()

                        oWord.Visible = True
                        ' Word is quit only when this code started it; an instance the user
                        ' already had open stays running.
                        If swolo2 = 1 Then
                            oWord.Quit()
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any failure while filling or saving leaves Word visible, so the partly filled
                ' document can be inspected.
                oWord.Visible = True
                MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try
        Catch ex As Exception
        End Try
metka:
        ' Common exit for every path: the progress thread is aborted, even if it was never
        ' started.
        Try
            thread1.Abort()
        Catch ex As Exception
        End Try

        ' Shows the toolbar buttons again that were hidden while the grid was processed, and
        ' resets the progress bar.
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
