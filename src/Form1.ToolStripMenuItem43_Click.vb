' Exports a coordinate sheet with pickets to Word for one or more power lines. It does this for
' the support rows of a line held in DataGridView10, reading them from the running CAD program.
' The handler attaches to AutoCAD, NanoCAD or BricsCAD through COM and checks the form's inputs.
' It then loads each line named in Namelinii, either whole or from supports picked on screen, and
' fills masPIKET. Last it writes that array into table 1 of a Word template and saves it under a
' name the user chooses. Each exit path jumps to label 99999, which stops the helper thread and
' restores the toolbar and progress bar.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the menu command, using the shared fields progIDstr, AcadApp, Activdoc, linii,
    ''' Namelinii, OKOF and thread1 as well as the form controls.
    ''' </summary>
    Private Sub ToolStripMenuItem43_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem43.Click
        ' When Первоначальная.MOZHNO99 is 1, the handler does nothing but the cleanup at 99999.
        If Первоначальная.MOZHNO99 = 1 Then GoTo 99999
        Dim i As String
        Dim k As MsgBoxStyle
        Dim l As MsgBoxResult
        Dim a As String
        ' Gets the running instance registered under progIDstr and makes it visible. If none is
        ' running, GetActiveObject throws and the user is told that the CAD program is not
        ' started.
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 99999
            End Try
            Try
                ' Refuses to work while the CAD program is not idle. An exception from the state
                ' query itself is swallowed, so the export then goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo 99999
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
                GoTo 99999
            End Try
            Try
                ' NanoCAD exposes the idle state through GetState rather than GetAcadState.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo 99999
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
                GoTo 99999
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo 99999
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            ' A visible Линии list means a line choice has not yet been confirmed with OK.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 99999
            End If
        Catch ex As Exception
        End Try
        Try
            ' In single-line mode (linii = 0) a line name must be chosen. In multi-line mode
            ' (linii = 1) the section-between-supports option is rejected.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 99999
            ElseIf linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 99999
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label marks that the active drawing changed after loading. ActName
            ' holds the file to return to.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + vbCr + "Активируйте: " + ActName + vbCr + "или обновите файл", vbCritical + vbSystemModal, "Ошибка")
                GoTo 99999
            End If
        Catch ex As Exception
        End Try
        ' Section mode needs at least one bound. A blank one is replaced by an open bound further
        ' down.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", vbCritical + vbSystemModal, "Ошибка")
            GoTo 99999
        End If
        a = "Вы уверены, что хотите получить Ведомость координат в Word с пикетом???"
        k = vbYesNoCancel
        i = "Сообщение"
        l = MsgBox(a, k + vbQuestion + TopMostMsg, i)
        ' Only a Yes answer continues.
        If l = vbNo Or l = vbCancel Or l = vbAbort Or l = vbIgnore Then GoTo 99999
        Dim flpik As Integer = 0
        Dim nach As Integer = 0
        Dim konn As Integer = 0
        Try
            ' flpik switches on filtering by picket range. This happens only for a section of a
            ' single line, since the multi-line case was rejected above.
            If RadioButton2.Checked = True And linii = 0 Then
                flpik = 1
                Dim V As String = ""
                If TextBox7.Text = "" Then
                    nach = 0
                Else
                    V = TextBox7.Text
                    ' Collects the digit runs of the text. Picket "12+345" gives "12" and "345",
                    ' so nach = 12*100000 + 345 = 1200345.
                    Dim nums() As String = (From M As Match In Regex.Matches(V, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If nums.Length = 1 Then nach = CDbl(nums(0)) * 100000
                    If nums.Length = 2 Then nach = CDbl(nums(0)) * 100000 + CDbl(nums(1))
                    ' With three numbers the middle one is scaled by 1000: "1 2 3" gives 100000 +
                    ' 2000 + 3 = 102003. Text with no digits or more than three numbers leaves the
                    ' bound at its initial 0.
                    If nums.Length = 3 Then nach = CDbl(nums(0)) * 100000 + CDbl(nums(1)) * 1000 + CDbl(nums(2))
                End If
                If TextBox8.Text = "" Then
                    ' A blank upper bound becomes 100000000, leaving the range open at the top.
                    konn = 100000000
                Else
                    V = TextBox8.Text
                    Dim nums() As String = (From M As Match In Regex.Matches(V, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If nums.Length = 1 Then konn = CDbl(nums(0)) * 100000
                    If nums.Length = 2 Then konn = CDbl(nums(0)) * 100000 + CDbl(nums(1))
                    If nums.Length = 3 Then konn = CDbl(nums(0)) * 100000 + CDbl(nums(1)) * 1000 + CDbl(nums(2))
                End If
            End If
        Catch ex As Exception

        End Try
        Dim flll As Integer = 0
        Dim ppLINAME As Object = Nothing
        ' In pick mode the user selects supports in the drawing instead of taking the whole line.
        If RadioButton4.Checked = True Then
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' Clears any current NanoCAD selection before asking for a new one.
                    Activdoc.SendCommand("UnSelectAll" + vbCr)
                Catch ex As Exception
                End Try
            End If
            Try
                Dim PROCESSES As New Process
                ' Brings the CAD window to the front, found by process name. NanoCAD is tried as
                ' "ncad" and then "nano". Any failure is ignored and the prompt still appears.
                If progIDstr = "AutoCAD.Application" Then PROCESSES = Process.GetProcessesByName("acad")(0)
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        PROCESSES = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        PROCESSES = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then PROCESSES = Process.GetProcessesByName("bricscad")(0)
                SetForegroundWindow(PROCESSES.MainWindowHandle)
            Catch ex As Exception

            End Try
            Try
                MsgBox("Выберите опоры в файле!", vbInformation + vbSystemModal, "Сообщение")
            Catch ex As Exception

            End Try
            Try
                Dim pp As Object = Nothing
                ' Deletes a leftover selection set with the same name, so Add does not meet a set
                ' from an earlier run.
                For Each p As Object In Activdoc.SelectionSets
                    If p.Name = "Brirolio72" Then
                        p.Delete()
                        Exit For
                    End If
                Next
                ' Group code 0 with "insert" filters the on-screen pick to block references.
                Dim typee(0) As Int16
                Dim value(0) As Object
                typee(0) = 0
                value(0) = "insert"
                pp = Activdoc.SelectionSets.Add("Brirolio72")
                pp.SelectOnScreen(typee, value)
                ' An empty pick ends the command without loading anything.
                If pp.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", vbInformation + vbSystemModal, "Сообщение")
                    GoTo 99999
                End If
                ' The picked set is kept for MASSIVVIBPAM, which loads only those supports.
                ppLINAME = pp
            Catch ex As Exception
                GoTo 99999
            End Try
        End If
        ' Rows 0 to 10000 are filled from LINlIN upward and columns 1 to 8 are used. A line header
        ' row holds "n." and the line name. A support row holds the number, Y, X, grid column 13
        ' and the picket text in column 5.
        Dim masPIKET(10000, 8)
        Dim LINlIN As Integer = 0
        Try
            If Namelinii <> "" Then
                ' Line names are separated by "^". An empty Namelinii skips the loop, so LINlIN
                ' stays 0 and Word is not opened.
                Dim linl() = Namelinii.Split("^")
                Dim dimm = linl.Length - 1
                For r As Integer = 0 To dimm
                    ' key11 records whether any row of this line was written. pukp gathers
                    ' duplicate support numbers.
                    Dim key11 As Integer = 0
                    Dim pukp As String = ""
                    Try
                        ' OKOF = 0 means the grid still has to be loaded for this line. Otherwise
                        ' the rows already in DataGridView10 are reused, and the progress bar is
                        ' prepared and the toolbar hidden here until cleanup.
                        If OKOF = 0 Then
                            If RadioButton4.Checked = True Then
                                Try
                                    MASSIVVIBPAM(linl(r), ppLINAME)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(linl(r))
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
                        ' Compares each support number in column 3 with the later rows. A number
                        ' is stored once, wrapped in spaces, so Contains matches whole entries and
                        ' a repeat is not added again.
                        For i1 As Integer = 0 To DataGridView10.RowCount - 2
                            If pukp.Contains(" " + DataGridView10.Item(3, i1).Value + " ") = False Then
                                For j1 As Integer = i1 + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, i1).Value = DataGridView10.Item(3, j1).Value Then
                                        pukp = pukp + " " + DataGridView10.Item(3, i1).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If pukp <> "" Then
                            pukp = "На трассе: " + linl(r) + "-одинаковые опоры №:" + pukp
                            a = pukp + vbCr + "Продолжить???"
                            i = "Сообщение"
                            ' k still holds vbYesNoCancel. Anything but Yes jumps to 99232, which
                            ' skips this line's rows but still resets the grid.
                            l = MsgBox(a, k + vbQuestion + TopMostMsg, i)
                            If l = vbNo Or l = vbCancel Or l = vbAbort Or l = vbIgnore Then
                                GoTo 99232
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    If DataGridView10.RowCount <> 0 Then
                        For i1 As Integer = 0 To DataGridView10.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim yuiy As Integer = 0
                            ' Without a range every row qualifies. With one, a row qualifies only
                            ' if its number is not "-//-" and column 38 lies between nach and konn
                            ' inclusive.
                            If flpik = 1 Then
                                If DataGridView10.Item(3, i1).Value <> "-//-" Then
                                    If nach <= DataGridView10.Item(38, i1).Value And konn >= DataGridView10.Item(38, i1).Value Then yuiy = 1
                                End If
                            Else
                                yuiy = 1
                            End If
                            ' Branch rows of either type are left out whatever the range.
                            If DataGridView10.Item(6, i1).Value <> "3. Ответвление" And DataGridView10.Item(6, i1).Value <> "6. Ответвление (без выноски провода)" Then
                                If yuiy = 1 Then
                                    ' Writes the header row before the first support of the line
                                    ' that qualifies. For the second line this is "2." and its
                                    ' name.
                                    If key11 = 0 Then
                                        masPIKET(LINlIN, 1) = CStr(r + 1) + "."
                                        masPIKET(LINlIN, 2) = linl(r)
                                        masPIKET(LINlIN, 3) = ""
                                        masPIKET(LINlIN, 4) = ""
                                        masPIKET(LINlIN, 5) = ""
                                        masPIKET(LINlIN, 6) = ""
                                        masPIKET(LINlIN, 7) = ""
                                        masPIKET(LINlIN, 8) = ""
                                        LINlIN = LINlIN + 1
                                    End If
                                    ' Column 11 holds the support's point. It is written as Y
                                    ' (index 1) before X (index 0), each with four decimals.
                                    Dim aa As Object = DataGridView10.Item(11, i1).Value
                                    masPIKET(LINlIN, 1) = DataGridView10.Item(3, i1).Value
                                    masPIKET(LINlIN, 2) = Format(aa(1), "0.0000")
                                    masPIKET(LINlIN, 3) = Format(aa(0), "0.0000")
                                    masPIKET(LINlIN, 4) = DataGridView10.Item(13, i1).Value
                                    Try
                                        Dim ooooo As Double() = New Double(2) {}
                                        Dim kkkkk As Double() = New Double(2) {}
                                        ' Builds a box of ±2 drawing units around the support and
                                        ' zooms to it. A support at (100, 200) gives corners (98,
                                        ' 198) and (102, 202).
                                        ooooo(0) = aa(0) - 2 : ooooo(1) = aa(1) - 2 : ooooo(2) = 0
                                        kkkkk(0) = aa(0) + 2 : kkkkk(1) = aa(1) + 2 : kkkkk(2) = 0
                                        Activdoc.Application.ZoomWindow(ooooo, kkkkk)
                                        Dim s As Object = Nothing
                                        For Each s1 As Object In Activdoc.SelectionSets
                                            If s1.Name = "Brirolio179" Then
                                                s1.Delete()
                                                Exit For
                                            End If
                                        Next
                                        ' Filters for block references (group code 0) on the layer
                                        ' "ВЛ_Пикетаж" (group code 8).
                                        Dim typee(1) As Int16
                                        Dim value(1) As Object
                                        ReDim typee(1)
                                        ReDim value(1)
                                        typee(0) = 0
                                        value(0) = "insert"
                                        typee(1) = 8
                                        value(1) = "ВЛ_Пикетаж"
                                        s = Activdoc.SelectionSets.Add("Brirolio179")
                                        ' For NanoCAD, selects with mode 5 and then keeps only a
                                        ' block whose insertion point matches the support.
                                        ' Otherwise mode 1 over the box is used and the first
                                        ' block reference found is taken.
                                        If progIDstr = "NanoCAD.Application" Then
                                            s.Select(5, ooooo, kkkkk, typee, value)
                                            For Each p As Object In s
                                                If p.ObjectName = "AcDbBlockReference" Then
                                                    Dim insp(2) As Double
                                                    insp = p.Insertionpoint
                                                    ' Tolerance is under 1 unit on each axis. An
                                                    ' insertion point at (100.4, 199.3) matches a
                                                    ' support at (100, 200).
                                                    If Math.Abs(aa(0) - insp(0)) < 1 And Math.Abs(aa(1) - insp(1)) < 1 Then
                                                        Dim attrs As Object = p.GetAttributes()
                                                        ' The first attribute's text becomes the picket
                                                        ' value.
                                                        masPIKET(LINlIN, 5) = attrs(0).TextString
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        Else
                                            s.Select(1, ooooo, kkkkk, typee, value)
                                            For Each p As Object In s
                                                If p.ObjectName = "AcDbBlockReference" Then
                                                    Dim attrs As Object = p.GetAttributes()
                                                    masPIKET(LINlIN, 5) = attrs(0).TextString
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' The support row is counted even when no picket block was
                                    ' found, leaving column 5 empty.
                                    LINlIN = LINlIN + 1
                                    key11 = 1
                                End If
                            End If
                        Next
                    End If
                    ' A line with no rows that qualify is reported. Otherwise flll allows the Word
                    ' step.
                    If key11 = 0 Then
                        MsgBox("НЕ обнаружена линия: " + linl(r), vbInformation + vbSystemModal, "Сообщение")
                    Else
                        flll = 1
                    End If
99232:
                    ' In pick mode, or with several lines, the grid is cleared and OKOF reset, so
                    ' the next line is loaded afresh. A single listed line keeps its loaded rows
                    ' for the next run.
                    If RadioButton4.Checked = True Or linl.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
            Dim ssS As New Object
            Try
                ' Word is opened only if rows were collected and at least one line yielded
                ' supports.
                If LINlIN > 0 And flll = 1 Then
                    Dim www1w As New Object
                    Dim mnumn As New Object
                    Dim vcccx As Integer = 0
                    Try
                        ' The template is looked for first under put and then in the Файлы folder
                        ' next to the program.
                        If File.Exists(put + "Ведомость координат №2.docx") = True Then
                            Try
                                ' Reuses a running Word. If none is running a new one is started,
                                ' and vcccx = 1 marks it for quitting on cancel.
                                ssS = GetObject(, "Word.Application")
                            Catch ex As Exception
                                ssS = CreateObject("Word.Application")
                                vcccx = 1
                            End Try
                            mnumn = ssS.Documents.Open(put + "Ведомость координат №2.docx")
                        Else
                            If File.Exists(Application.StartupPath + "\Файлы\" + "Ведомость координат №2.docx") = True Then
                                Try
                                    ssS = GetObject(, "Word.Application")
                                Catch ex As Exception
                                    ssS = CreateObject("Word.Application")
                                    vcccx = 1
                                End Try
                                mnumn = ssS.Documents.Open(Application.StartupPath + "\Файлы\" + "Ведомость координат №2.docx")
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + vbSystemModal, "Ошибка")
                                GoTo 99999
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo 99999
                    End Try
                    ' Word is kept hidden while the table is filled and shown again after saving
                    ' or cancelling, or when filling or saving fails.
                    ssS.Visible = False
                    SaveFileDialog1.FileName = "Ведомость координат"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Try
                            ' StartForm runs on its own thread while the table is filled. It is
                            ' aborted after saving and again at 99999.
                            thread1 = New Thread(AddressOf StartForm)
                            thread1.Start()
                        Catch ex As Exception
                        End Try
                        ' ff is the Word table row. Writing starts at row 2, leaving row 1
                        ' untouched.
                        Dim ff As Integer = 2
                        www1w = mnumn.Tables(1)
                        For ff1 As Integer = 0 To LINlIN - 1
                            ' Adds rows to the table when the template has too few for the data.
                            If ff > www1w.Rows.Count Then www1w.Rows.Add()
                            www1w.Cell(ff, 1).Range.Text = masPIKET(ff1, 1)
                            www1w.Cell(ff, 2).Range.Text = masPIKET(ff1, 5)
                            www1w.Cell(ff, 3).Range.Text = masPIKET(ff1, 2)
                            www1w.Cell(ff, 4).Range.Text = masPIKET(ff1, 3)
                            ' A value of "0" from grid column 13 leaves column 5 blank.
                            If masPIKET(ff1, 4) <> "0" Then
                                www1w.Cell(ff, 5).Range.Text = masPIKET(ff1, 4)
                            End If
                            ff = ff + 1
                        Next
                        Try
                            ' Header rows are recognised by an empty X cell. An empty Word cell's
                            ' text is just the end-of-cell marker CR + Chr(7). The last table row
                            ' is not checked.
                            For i1 As Object = 2 To www1w.Rows.Count - 1
                                If www1w.Cell(i1, 4).Range.Text = vbCr & Chr(7) Or www1w.Cell(i1, 4).Range.Text = "" Then
                                    Dim sprd1 As Object = www1w.Cell(i1, 1).Range.Text + " "
                                    Dim sprd2 As Object = www1w.Cell(i1, 3).Range.Text
                                    ' Joins the number and name, such as "1." and "ВЛ-10" into "1.
                                    ' ВЛ-10", and strips the cell markers so they do not show in
                                    ' the merged cell.
                                    Dim ddf As String = sprd1 + sprd2
                                    ddf = ddf.Replace(vbCr & Chr(7), "").Replace(vbCr, "")
                                    ' Merging is done after all rows are written, since it changes
                                    ' the column count of that row.
                                    www1w.Cell(i1, 1).Merge(www1w.Cell(i1, 5))
                                    www1w.Cell(i1, 1).Range.Text = ddf
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        mnumn.SaveAs(SaveFileDialog1.FileName)
                        mnumn.Activate()
                        ssS.Visible = True
                        Try
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                        MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", vbInformation + vbSystemModal, "Сообщение")
                    Else
                        ' On cancel the document is closed, and Word is quit only if this handler
                        ' started it.
                        mnumn.Close()
                        ssS.Visible = True
                        If vcccx = 1 Then ssS.Quit()
                        GoTo 99999
                    End If
                End If
            Catch ex As Exception
                ' Makes the hidden Word visible again before reporting the error.
                ssS.Visible = True
                MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, vbCritical + vbSystemModal, "Ошибка")
                GoTo 99999
            End Try
        Catch ex As Exception
            GoTo 99999
        End Try
99999:
        ' Every path ends here, on normal completion or through a GoTo. It stops the helper
        ' thread, shows the toolbar items again and resets the progress bar.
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
