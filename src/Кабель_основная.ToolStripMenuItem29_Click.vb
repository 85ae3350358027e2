' Builds a coordinate list for cable lines in a Word template, taking point rows from the CAD
' drawing. The handler first runs a chain of guard checks on the CAD connection, the selected line
' and the entered range, and any failed check jumps to met1. For each line name in Namelinii
' (split on "^"), it fills DataGridView2 through MASSIVtab or MASSIVVIBtab, filters the rows, and
' appends them to the massiv buffer. It then copies that buffer into the first table of the
' template and saves the document where the user chooses. The OKOF flag is shared with the
' grid-loading code: 1 means the grid already holds the current line's rows, and it is reset to 0
' whenever the grid is cleared. Every exit path ends at met1, which stops the helper thread and
' restores the toolbar.
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.SqlServerCe
Imports System.Threading
Imports System.Text.RegularExpressions

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit jumps to met1 rather than returning, so the toolbar and progress bar are
    ''' always restored before the handler ends.
    ''' </summary>
    Private Sub ToolStripMenuItem29_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem29.Click
        ' Only an AutoCAD session is attached and checked for being idle here; for the other CAD
        ' programs the handler relies on Activdoc already being set.
        If progIDstr = "AutoCAD.Application" Then
            'цикл проверки автокада
            Try
                ' GetActiveObject throws when no AutoCAD instance is registered as running, and
                ' the Catch turns that into the "not running" message.
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo met1
            End Try
            ' A failure while querying the idle state is swallowed, so generation goes on as if
            ' AutoCAD were idle.
            Try
                'проверка на состояние автокада
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo met1
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            ' While the Линии list is still shown, the user has not yet confirmed a line choice,
            ' so the export is refused.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo met1
            End If
        Catch ex As Exception
        End Try
        ' VB gives And higher precedence than Or, so this reads as (empty combo And linii = 0) Or
        ' still processing; the processing text blocks the export even when linii is set.
        Try
            'проверка выбора ЛИНИИ ВЛ
            If (ComboBox6.Text = "") And linii = 0 Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo met1
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label marks that the active CAD drawing differs from the one the grid
            ' was loaded from (ActName).
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + vbCr + "Активируйте: " + ActName + vbCr + "или обновите файл", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo met1
            End If
        Catch ex As Exception
        End Try
        Dim totaltext As String
        Dim mass1() As String
        Dim mass2() As String
        ' In point mode (RadioButton2) and coupling mode (RadioButton3), at least one bound must
        ' be entered; the other side then defaults to an open end.
        If RadioButton2.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА точек!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo met1
        End If
        If RadioButton3.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo met1
        End If
        Dim text, zagol As String, vib1 As MsgBoxStyle
        text = "Вы уверены, что хотите получить Ведомость координат КЛ в Word???"
        vib1 = MsgBoxStyle.YesNoCancel
        zagol = "Сообщение"
        Dim vib As MsgBoxResult = MsgBox(text, vib1 + vbQuestion + TopMostMsg, zagol)
        ' Only Yes continues; No, Cancel and the other results abort the export.
        If vib = MsgBoxResult.No Or vib = MsgBoxResult.Cancel Or vib = MsgBoxResult.Abort Or vib = MsgBoxResult.Ignore Then
            GoTo met1
        End If
        ' nn1 and nn2 are the inclusive lower and upper bounds compared against grid column 3.
        ' flagvvod = 1 switches the row filter below to range mode.
        Dim nn1, nn2, flagvvod, i As Integer
        nn1 = 0
        nn2 = 0
        flagvvod = 0
        Try
            ' The typed point range is parsed only when linii = 0. With linii set, flagvvod stays
            ' 0 and every row passes the range step.
            If RadioButton2.Checked = True And linii = 0 Then
                flagvvod = 1
                totaltext = ""
                If TextBox49.Text = "" Then
                    nn1 = 0
                Else
                    totaltext = TextBox49.Text
                    ' In practice each run of digits becomes one element, so "12/3" yields
                    ' {"12","3"}.
                    mass1 = (From M As Match In Regex.Matches(totaltext, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                    ' Point numbers are encoded as main*10000 + sub: "12" gives 120000 and "12/3"
                    ' gives 120003. Input with three or more digit groups matches neither line and
                    ' leaves nn1 at 0.
                    If mass1.Length = 1 Then nn1 = CInt(mass1(0) * 10000)
                    If mass1.Length = 2 Then nn1 = CInt((mass1(0) * 10000) + mass1(1))
                End If
                If TextBox50.Text = "" Then
                    ' An empty upper bound becomes 100000000, which works as an open upper end.
                    ' Three or more digit groups leave nn2 at its initial 0.
                    nn2 = 100000000
                Else
                    totaltext = TextBox50.Text
                    mass2 = (From M As Match In Regex.Matches(totaltext, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                    If mass2.Length = 1 Then nn2 = CInt(mass2(0) * 10000)
                    If mass2.Length = 2 Then nn2 = CInt((mass2(0) * 10000) + mass2(1))
                End If
                ' A conversion error in this block, such as an overflow in CInt, is caught by the
                ' empty Catch below, which also skips this order check.
                If nn1 > nn2 Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo met1
                End If
            End If
        Catch ex As Exception
        End Try

        ' sset stays Nothing unless RadioButton4 (selection mode) is on, and it is passed to
        ' MASSIVVIBtab only in that mode.
        Dim sset As Object = Nothing
        If RadioButton4.Checked Then
            Dim vntProcessNames() As Process
            Dim proc As Process = New Process()
            Try
                ' The CAD window is brought to the front so the user can pick objects. If no
                ' matching process exists, indexing the empty array throws and the swallowed error
                ' just leaves focus unchanged.
                If progIDstr = "AutoCAD.Application" Then
                    vntProcessNames = Process.GetProcessesByName("acad")
                    proc = vntProcessNames(0)
                End If

                If progIDstr = "NanoCAD.Application" Then
                    ' For NanoCAD, the process name "ncad" is tried first. An empty result throws
                    ' on index 0, and "nano" is then used as the fallback.
                    Try
                        vntProcessNames = Process.GetProcessesByName("ncad")
                        proc = vntProcessNames(0)
                    Catch ex As Exception
                        vntProcessNames = Process.GetProcessesByName("nano")
                        proc = vntProcessNames(0)
                    End Try
                End If

                If progIDstr = "BricscadApp.AcadApplication" Then
                    vntProcessNames = Process.GetProcessesByName("bricscad")
                    proc = vntProcessNames(0)
                End If

                SetForegroundWindow(proc.MainWindowHandle)
            Catch
            End Try
            Try
                MsgBox("Выберите кабельную линию в файле!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
            Catch
            End Try
            Dim firstObject As Object = Nothing

            Try
                Dim sSets As Object
                sSets = Activdoc.SelectionSets
                ' A selection set with the same name has to be deleted first, because adding a set
                ' whose name already exists fails.
                For Each sSet In sSets
                    If sSet.Name = "KabelSet01" Then
                        sSet.Delete()
                        Exit For
                    End If
                Next


                Dim ft(0) As Short, fd(0) As Object
                ' The filter uses DXF group 0 (entity type) with "insert", so the on-screen pick
                ' accepts only block references.
                ft(0) = DxfCode.Start : fd(0) = "insert"
                sset = Activdoc.SelectionSets.Add("KabelSet01")
                sset.SelectOnScreen(ft, fd)

                ' An empty pick, or any error while selecting, ends the handler through met1.
                If sset.Count = 0 Then
                    MsgBox("Вы не выбрали кабельную линю!!!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo met1
                End If
            Catch ex As Exception
                GoTo met1
            End Try

        End If
        Dim OK As Integer = 0
        Dim oldname As String = ""
        Dim coord11(2), coord22(2) As Double

        ' The buffer has rows 0..10000 and columns 0..8. Only columns 1–3 reach Word, and column 0
        ' is never used. Writing past row 10000 throws, and the outer empty Catch then ends the
        ' loop over lines.
        Dim massiv(10000, 8)
        Dim n1, j As Integer
        n1 = 0

        Try
            If Namelinii <> "" Then
                ' Each "^"-separated entry is one line name and produces its own header row plus
                ' point rows in the output.
                Dim strSplit() = Namelinii.Split("^") ' делим на строки

                For i = 0 To strSplit.Length - 1
                    Dim fff1, fff2 As String
                    fff1 = ""
                    fff2 = ""
                    Dim flagOK As Integer = 0
                    Try
                        ' OKOF = 0 means the grid must be loaded for this line. OKOF = 1 means the
                        ' rows from an earlier load are reused, and only the progress bar is
                        ' prepared.
                        If OKOF = 0 Then
                            If RadioButton4.Checked Then
                                Try
                                    ' In selection mode, the loader receives the picked objects as
                                    ' well as the line name. Load errors are ignored, and the
                                    ' checks below then work on whatever the grid holds.
                                    MASSIVVIBtab(strSplit(i), sset)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVtab(strSplit(i))
                                Catch ex As Exception
                                End Try
                            End If

                            OKOF = 1
                        Else
                            ' The toolbar items are hidden so that only the progress bar shows.
                            ' met1 makes them visible again.
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1
                            For k = 0 To ToolStrip1.Items.Count - 1
                                ToolStrip1.Items(k).Visible = False
                            Next
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Maximum = Me.DataGridView2.RowCount
                        End If
                    Catch ex As Exception
                    End Try
                    'проверка на одинаковые опоры
                    Try
                        ' The scan stops one row before the end because each row is compared only
                        ' with later rows. fff1 collects point numbers from column 2 whose
                        ' column-3 key repeats further down.
                        For j = 0 To DataGridView2.RowCount - 2
                            If ComboBox3.SelectedIndex > 0 Then
                                ' When a filter is picked in ComboBox3 (index above 0), column 18
                                ' holds "^"-separated entries whose part before "*" must equal the
                                ' filter text. Only rows with such an entry are checked for
                                ' duplicates.
                                Dim strSplit1() = DataGridView2.Item(18, j).Value.ToString.Split("^") ' делим на строки
                                For ii = 0 To strSplit1.Length - 1
                                    Dim strSplit5() = strSplit1(ii).Split("*")
                                    If strSplit5(0) = ComboBox3.Text Then
                                        ' Numbers are stored as " name " with surrounding spaces,
                                        ' so Contains matches whole tokens and each duplicated
                                        ' number is listed once. For example, " 5 " is not found
                                        ' inside " 15 ".
                                        If fff1.Contains(" " + DataGridView2.Item(2, j).Value + " ") = False Then
                                            For k1 = j + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2.Item(3, j).Value = DataGridView2.Item(3, k1).Value Then
                                                    fff1 = fff1 + " " + DataGridView2.Item(2, j).Value + " "
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Next
                            Else
                                If fff1.Contains(" " + DataGridView2.Item(2, j).Value + " ") = False Then
                                    For k1 = j + 1 To DataGridView2.RowCount - 1
                                        If DataGridView2.Item(3, j).Value = DataGridView2.Item(3, k1).Value Then
                                            fff1 = fff1 + " " + DataGridView2.Item(2, j).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        Next
                        ' Duplicates only trigger a warning. Answering Yes keeps them in the
                        ' output.
                        If fff1 <> "" Then
                            fff1 = "На трассе: " + strSplit(i) + "-одинаковые опоры №:" + fff1
                            text = fff1 + vbCr + "Продолжить???"
                            zagol = "Сообщение"
                            vib = MsgBox(text, vib1 + vbQuestion + TopMostMsg, zagol)
                            ' Declining skips this line's output but still passes through met2, so
                            ' the grid reset for the next line happens.
                            If vib = MsgBoxResult.No Or vib = MsgBoxResult.Cancel Or vib = MsgBoxResult.Abort Or vib = MsgBoxResult.Ignore Then
                                GoTo met2
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Coupling mode turns coupling numbers into a column-3 range. An empty
                        ' textbox counts as already found and keeps its open default bound.
                        If RadioButton3.Checked = True Then
                            flagvvod = 1
                            nn2 = 100000000
                            nn1 = 0
                            Dim txt1 As Double = 0
                            Dim txt2 As Double = 0
                            If TextBox49.Text = "" Then
                                txt1 = 1
                            End If
                            If TextBox50.Text = "" Then
                                txt2 = 1
                            End If
                            For k = 0 To DataGridView2.RowCount - 1

                                ' Only rows whose type in column 6 is "Муфта" are searched for the
                                ' entered coupling numbers.
                                If DataGridView2.Item(6, k).Value = "Муфта" Then
                                    Dim nomermufty As String = ""
                                    Dim massMufta = (From M As Match In Regex.Matches(DataGridView2.Item(14, k).Value, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray()
                                    If massMufta.Length <> 0 Then
                                        ' The label in column 14 is cut from the first digit run
                                        ' onward, so "Муфта 12/1" becomes "12/1". This text must
                                        ' equal the textbox entry exactly.
                                        nomermufty = DataGridView2.Item(14, k).Value.ToString.Remove(0, DataGridView2.Item(14, k).Value.ToString.IndexOf(massMufta(0)))
                                    End If
                                    If TextBox49.Text <> "" And nomermufty = TextBox49.Text Then
                                        ' The bound takes the matching coupling's column-3 key,
                                        ' the same encoding that the row filter compares against.
                                        nn1 = DataGridView2.Item(3, k).Value
                                        txt1 = 1
                                    End If

                                    If TextBox50.Text <> "" And nomermufty = TextBox50.Text Then
                                        nn2 = DataGridView2.Item(3, k).Value
                                        txt2 = 1
                                    End If
                                    ' The scan stops as soon as both ends are resolved. The last
                                    ' row matching a textbox wins only if the loop is still
                                    ' running when it is reached.
                                    If txt1 = 1 And txt2 = 1 Then Exit For
                                End If
                            Next
                            ' If either entered coupling is missing from this line's rows, the
                            ' whole export stops. Lines already processed are then discarded as
                            ' well.
                            If txt1 = 0 Or txt2 = 0 Then
                                MsgBox("Такие муфты не найдены!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo met1
                            End If
                            If nn1 > nn2 Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo met1
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    ' Each grid row advances the progress bar by one step, whether or not it
                    ' passes the filter.
                    If DataGridView2.RowCount <> 0 Then
                        For j = 0 To DataGridView2.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim fff As Integer = 0
                            If flagvvod = 1 Then
                                ' In range mode, rows whose number is "-//-" are always excluded,
                                ' and the remaining rows must have a column-3 key within nn1..nn2
                                ' inclusive.
                                If DataGridView2.Item(2, j).Value <> "-//-" Then
                                    If nn1 <= DataGridView2.Item(3, j).Value And nn2 >= DataGridView2.Item(3, j).Value Then
                                        ' If ComboBox3 has no items, there is no filter and every
                                        ' in-range row passes. Index 0 or no selection also lets
                                        ' every row through.
                                        If ComboBox3.Items.Count = 0 Then
                                            fff = 1
                                        Else
                                            If ComboBox3.SelectedIndex > 0 Then
                                                Dim strSplit1() = DataGridView2.Item(18, j).Value.ToString.Split("^") ' делим на строки
                                                For ii = 0 To strSplit1.Length - 1
                                                    Dim strSplit5() = strSplit1(ii).Split("*")
                                                    If strSplit5(0) = ComboBox3.Text Then fff = 1 : Exit For
                                                Next
                                            Else
                                                fff = 1
                                            End If

                                        End If
                                    End If
                                End If
                            Else
                                ' Without range mode, only the ComboBox3 filter applies, so "-//-"
                                ' rows are kept here.
                                If ComboBox3.Items.Count = 0 Then
                                    fff = 1
                                Else
                                    If ComboBox3.SelectedIndex > 0 Then
                                        Dim strSplit1() = DataGridView2.Item(18, j).Value.ToString.Split("^") ' делим на строки
                                        For ii = 0 To strSplit1.Length - 1
                                            Dim strSplit5() = strSplit1(ii).Split("*")
                                            If strSplit5(0) = ComboBox3.Text Then fff = 1 : Exit For
                                        Next
                                    Else
                                        fff = 1
                                    End If

                                End If
                            End If
                            If fff = 1 Then
                                ' The first accepted row of a line is preceded by a header row
                                ' holding "N." and the line name. A line with no accepted rows
                                ' gets no header.
                                If flagOK = 0 Then
                                    massiv(n1, 1) = CStr(i + 1) + "."
                                    massiv(n1, 2) = strSplit(i)
                                    massiv(n1, 3) = ""
                                    massiv(n1, 4) = ""
                                    massiv(n1, 5) = ""
                                    massiv(n1, 6) = ""
                                    massiv(n1, 7) = ""
                                    massiv(n1, 8) = ""
                                    n1 = n1 + 1
                                End If
                                ' Column 12 holds a coordinate array. Element 1 goes to the second
                                ' output column and element 0 to the third, each with four
                                ' decimals. For example, (100.5, 200.25) becomes "200.2500" and
                                ' "100.5000".
                                Dim coordmetka1 = DataGridView2.Item(12, j).Value
                                massiv(n1, 1) = DataGridView2.Item(2, j).Value
                                massiv(n1, 2) = Format(coordmetka1(1), "0.0000")
                                massiv(n1, 3) = Format(coordmetka1(0), "0.0000")
                                n1 = n1 + 1
                                flagOK = 1
                            End If
                        Next
                    End If
                    ' OK records that at least one line produced rows; without it, no document is
                    ' generated.
                    If flagOK = 0 Then
                        MsgBox("НЕ обнаружена линия: " + strSplit(i), vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        OK = 1
                    End If
met2:
                    ' The grid is cleared for the next line when there are several lines, or when
                    ' rows came from a selection. A single line in list mode keeps its rows with
                    ' OKOF = 1, so the next run can reuse them.
                    If RadioButton4.Checked Or strSplit.Length > 1 Then
                        DataGridView2.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum

                Next
            End If
        Catch ex As Exception
        End Try
        If OK = 1 Then
            Try
                If n1 > 0 And OK = 1 Then
                    Dim oTable1 = New Object
                    Dim MyWordApp = New Object
                    Dim myWordDoc = New Object
                    Dim f1 As Integer = 0
                    'открываем шаблон
                    Try
                        ' The template in put1 takes priority over the copy in the program's
                        ' "Файлы" folder. Without either, nothing is generated.
                        If System.IO.File.Exists(put1 + "Ведомость координат.docx") = True Then
                            Try
                                ' An already running Word is reused when possible. f1 = 1 marks
                                ' that Word was started here, so only that instance is ever quit.
                                MyWordApp = GetObject(, "Word.Application") ' пробуем объединиться к Word
                            Catch excp As Exception
                                MyWordApp = CreateObject("Word.Application") ' не получилось, запускаем новое приложение
                                f1 = 1
                            End Try
                            myWordDoc = MyWordApp.Documents.Open(put1 + "Ведомость координат.docx")
                        Else
                            If System.IO.File.Exists(Application.StartupPath + "\Файлы\Ведомость координат.docx") = True Then
                                Try
                                    MyWordApp = GetObject(, "Word.Application") ' пробуем объединиться к Word
                                Catch excp As Exception
                                    MyWordApp = CreateObject("Word.Application") ' не получилось, запускаем новое приложение
                                    f1 = 1
                                End Try
                                myWordDoc = MyWordApp.Documents.Open(Application.StartupPath + "\Файлы\Ведомость координат.docx")
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo met1
                            End If

                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo met1
                    End Try
                    Try
                    ' Word is hidden while the table is filled and shown again only after saving
                    ' or cancelling.
                    MyWordApp.Visible = False
                    SaveFileDialog1.FileName = "Ведомость координат"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                    ' Cancelling the save dialog closes the unmodified template without writing
                    ' anything.
                    Dim sss As System.Windows.Forms.DialogResult = SaveFileDialog1.ShowDialog
                    If sss = Windows.Forms.DialogResult.OK Then
                        Try
                            ' startForm10 runs on its own thread during filling and is aborted both
                            ' here and at met1. Errors from aborting are ignored.
                            thread1 = New Thread(AddressOf startForm10)
                            thread1.Start()
                        Catch ex As Exception
                        End Try
                        ' Filling starts at table row 2 because row 1 holds the header, whose
                        ' first cell is overwritten with the column title.
                        Dim ir As Integer = 2
                        oTable1 = myWordDoc.Tables(1)
                        oTable1.Cell(1, 1).Range.Text = "№ точки"
                        Dim kol1, k As Integer
                        kol1 = 0
                        k = 0
                        'кол-во строк добавить
                        For tt = 0 To n1 - 1
                            ' Rows are appended only after the template's existing rows run out.
                            ' For example, a template with 5 rows and n1 = 10 gets 6 added rows.
                            If ir > oTable1.Rows.Count Then
                                oTable1.Rows.Add()
                            End If
                            oTable1.Cell(ir, 1).Range.Text = massiv(tt, 1)
                            oTable1.Cell(ir, 2).Range.Text = massiv(tt, 2)
                            oTable1.Cell(ir, 3).Range.Text = massiv(tt, 3)
                            ir = ir + 1
                        Next
                        ' The filled template is saved under the chosen name, so the template file
                        ' on disk keeps its original content.
                        myWordDoc.SaveAs(SaveFileDialog1.FileName)
                        myWordDoc.Activate()
                        MyWordApp.Visible = True
                        Try
                            thread1.Abort()
                        Catch
                        End Try

                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                        MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")

                    Else
                        myWordDoc.Close()
                        MyWordApp.Visible = True
                        ' Quitting is limited to an instance this handler created, so a Word
                        ' session the user already had stays open.
                        If f1 = 1 Then MyWordApp.Quit()
                    End If
                    Catch ex As Exception
                        MsgBox("Ошибка формирования ведомости: " + ex.Message, vbCritical + MsgBoxStyle.SystemModal, "Ошибка")
                        Try
                            ' After an error, the document is closed without saving, and that
                            ' cleanup's own failures are ignored.
                            myWordDoc.Close(False)
                            MyWordApp.Visible = True
                            If f1 = 1 Then MyWordApp.Quit()
                        Catch
                        End Try
                    End Try

                End If
            Catch
            End Try
        End If
' Common exit point: every guard failure, cancellation and normal completion passes through here.
met1:
        Try
            ' thread1 may be unset or already stopped. Any error from aborting it is ignored.
            thread1.Abort()
        Catch
        End Try
        ' This restores the toolbar items hidden while the progress bar was shown, then hides and
        ' resets the bar.
        For k = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(k).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub

End Class
