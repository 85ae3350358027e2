' Builds a coordinate list of line supports in a Word document from data in the running CAD
' drawing. The menu handler attaches through COM to whichever of AutoCAD, NanoCAD or BricsCAD
' progIDstr names. It checks that the application is idle and that the form's choices fit
' together, then asks the user to confirm. For each line name in Namelinii it loads
' DataGridView10, warns about repeated support numbers, and copies the qualifying rows into the
' mmm buffer. The buffer is then written into the first table of a Word template, line header rows
' are merged, and the result is saved under a name the user chooses. Every exit path passes
' through the Выход label, which restores the toolbar and progress bar.
Imports System.Text.RegularExpressions
Imports System.Math
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Runtime.InteropServices
Imports Newtonsoft

Partial Public Class Form1
    Inherits Form

    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click
        ' When MOZHNO99 equals 1, the handler ends before any CAD or Word access.
        If Первоначальная.MOZHNO99 = 1 Then
            GoTo Выход
        End If
        ' Each CAD branch binds the shared fields AcadApp and Activdoc to the already running
        ' instance, and the rest of the handler reaches the drawing only through them.
        ' GetActiveObject throws when no instance is registered; that is reported and ends the
        ' handler.
        If progIDstr = "AutoCAD.Application" Then
            Try
                'если програма ACAD запущена
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo Выход
            End Try
            Try
                ' A busy (non-quiescent) application is reported and ends the handler. If the
                ' state property cannot be read at all, the check is skipped and processing
                ' continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    GoTo Выход
                End If
            Catch ex As Exception
            End Try
        End If 'acad
        If progIDstr = "NanoCAD.Application" Then
            Try
                'если програма запущена
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен NanoCAD!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo Выход
            End Try
            Try
                ' NanoCAD's state is read through GetState instead of GetAcadState; otherwise this
                ' branch matches the AutoCAD one.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    GoTo Выход
                End If
            Catch ex As Exception
            End Try
        End If 'nano
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                'если програма запущена
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен BricsCAD!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo Выход
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                    GoTo Выход
                End If
            Catch ex As Exception
            End Try
        End If 'brics
        Try
            ' An open Линии window means the user has not yet confirmed a choice from the list of
            ' lines.
            If Линии.Visible Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo Выход
            End If
        Catch ex As Exception
        End Try
        Try
            ' linii = 0 is single-line mode, which needs a line name in ComboBox6. In multi-line
            ' mode (linii = 1) the span between supports cannot be used, because the support range
            ' below is applied only when linii = 0.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo Выход
            End If
            If linii = 1 And RadioButton2.Checked Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo Выход
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label is taken to mean that the active CAD file was changed; the user
            ' is told to activate ActName or refresh the file.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + Chr(13) + "Активируйте: " + ActName + Chr(13) + "или обновите файл", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                GoTo Выход
            End If
        Catch ex As Exception
        End Try
        ' Span mode needs at least one bound. An empty start box or an empty end box alone is
        ' allowed and becomes an open limit below.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
            GoTo Выход
        End If
        Dim s1 As String = ""
        s1 = "Вы уверены, что хотите получить Ведомость координат в Word???"
        Dim otvet2 As MsgBoxResult
        otvet2 = MsgBox(s1, vbYesNoCancel + vbQuestion + TopMostMsg, "Сообщение")
        ' Only Yes continues; No, Cancel or closing the dialog leave without changes.
        If otvet2 = vbNo Or otvet2 = vbCancel Or otvet2 = vbAbort Or otvet2 = vbIgnore Then
            GoTo Выход
        End If
        ' oo = 1 switches on the support range filter. o1 and o3 are its inclusive lower and upper
        ' keys, compared later with column 38 of DataGridView10.
        Dim oo, o1, o3 As Integer
        oo = 0 : o1 = 0 : o3 = 0
        Try
            If RadioButton2.Checked = True And linii = 0 Then
                oo = 1
                Dim tempo As String = ""
                If TextBox7.Text = "" Then
                    o1 = 0
                Else
                    tempo = TextBox7.Text
                    ' Each run of digits in the text becomes one element, so separators of any
                    ' kind are ignored. Up to three parts are packed into one key: the first times
                    ' 100000, the middle times 1000, and the last added. For example, "12" gives
                    ' 1200000, "12/3" gives 1200003 and "12.4.5" gives 1204005. Text with no
                    ' digits or more than three parts leaves o1 at 0.
                    Dim Delimeters As String() = (From M As Match In Regex.Matches(tempo, "[0-9]+(\[0-9]+)?")
                                                  Select M.Groups(0).Value).ToArray
                    If Delimeters.Length = 1 Then
                        o1 = CDbl(Delimeters(0)) * 100000
                    End If
                    If Delimeters.Length = 2 Then
                        o1 = CDbl(Delimeters(0)) * 100000 + CDbl(Delimeters(1))
                    End If
                    If Delimeters.Length = 3 Then
                        o1 = CDbl(Delimeters(0)) * 100000 + CDbl(Delimeters(1)) * 1000 + CDbl(Delimeters(2))
                    End If
                End If
                If TextBox8.Text = "" Then
                    ' An empty end box means no upper limit. 100000000 stays above the key of a
                    ' plain number such as "999", which is 99900000.
                    o3 = 100000000
                Else
                    tempo = TextBox8.Text
                    Dim Delimeters As String() = (From M As Match In Regex.Matches(tempo, "[0-9]+(\[0-9]+)?")
                                                  Select M.Groups(0).Value).ToArray
                    If Delimeters.Length = 1 Then
                        ' The same packing as for the start box gives the upper key.
                        o3 = CDbl(Delimeters(0)) * 100000
                    End If
                    If Delimeters.Length = 2 Then
                        o3 = CDbl(Delimeters(0)) * 100000 + CDbl(Delimeters(1))
                    End If
                    If Delimeters.Length = 3 Then
                        o3 = CDbl(Delimeters(0)) * 100000 + CDbl(Delimeters(1)) * 1000 + CDbl(Delimeters(2))
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Dim iio As Integer = 0
        Dim nn As String = ""
        Dim XYU(2) As Double
        Dim XYO(2) As Double
        Dim ymaxU As Double = 1000000000
        Dim xmaxU As Double = -100000000
        Dim ymaxO As Double = 1000000000
        Dim xmaxO As Double = -100000000
        Dim k6 As Object = Nothing
        ' RadioButton4 takes only the supports the user picks in the drawing, instead of every
        ' support of the line.
        If RadioButton4.Checked = True Then
            If progIDstr = "NanoCAD.Application" Then
                Try
                    ' NanoCAD's current selection is cleared before the on-screen pick.
                    Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ex As Exception
                End Try
            End If
            Try
                ' The CAD main window is brought to the front so the user can pick in it. The
                ' process is found by its executable name, and two names are tried for NanoCAD.
                ' Any failure only leaves the window where it is.
                Dim AppProc As New Process
                If progIDstr = "AutoCAD.Application" Then
                    AppProc = Process.GetProcessesByName("acad")(0)
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        AppProc = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        AppProc = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    AppProc = Process.GetProcessesByName("bricscad")(0)
                End If
                SetForegroundWindow(AppProc.MainWindowHandle)
            Catch ex As Exception
            End Try
            Try
                MsgBox("Выберите опоры в файле!", vbOKOnly + MsgBoxStyle.Information + vbSystemModal, "Сообщение")
            Catch ex As Exception
            End Try
            Dim k1 As Object = Nothing
            Try
                Dim Sset As Object = Activdoc.SelectionSets
                ' SelectionSets.Add fails when a set with the same name exists, so a "Dorlalin"
                ' set left by an earlier run is deleted first.
                For Each k6 In Sset
                    If k6.Name = "Dorlalin" Then
                        k6.Delete
                        Exit For
                    End If
                Next
                Dim ft(0) As Short
                Dim fd(0) As Object
                ' Filter group code 0 is the entity type, so the on-screen pick keeps only block
                ' references ("insert").
                ft(0) = 0
                fd(0) = "insert"
                k6 = Activdoc.SelectionSets.Add("Dorlalin")
                k6.SelectOnScreen(ft, fd)
                ' An empty pick is reported and ends the handler; any error while picking ends it
                ' silently.
                If k6.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", vbOKOnly + MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                    GoTo Выход
                End If
            Catch os As System.Exception
                GoTo Выход
            End Try
        End If

        ' mmm buffers the rows of the Word table. Indexes 1 to 4 hold the table columns (number,
        ' two coordinates, fourth value), and index 0 is not used. k7 counts the filled rows, with
        ' room for 10001.
        Dim mmm(10000, 8) As Object
        Dim k7 As Integer = 0
        Try
            If Namelinii <> "" Then
                Dim DredX() As String
                ' Namelinii lists line names separated by "^". Each name is processed in turn and
                ' adds its rows to the same buffer.
                DredX = Namelinii.Split("^")
                For i As Integer = 0 To DredX.Length - 1
                    Dim com1 As Integer = 0
                    Dim strpovt As String = ""
                    Dim skolko1 As Integer = 0
                    Try
                        ' OKOF = 0 means this line's supports are not loaded yet, so MASSIVVIBPAM
                        ' (given the picked set k6) or MASSIVPAM is called before the grid is
                        ' read. When OKOF is already 1, the grid is reused; only the progress bar
                        ' is set up and the toolbar buttons are hidden.
                        If OKOF = 0 Then
                            If RadioButton4.Checked Then
                                Try
                                    MASSIVVIBPAM(DredX(i), k6)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    MASSIVPAM(DredX(i))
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
                        ' number is stored wrapped in spaces so that Contains matches whole
                        ' numbers only: " 1 " is not found inside " 11 ". A number already listed
                        ' is not searched again.
                        For i2 As Integer = 0 To DataGridView10.RowCount - 2
                            If strpovt.Contains((" " + DataGridView10.Item(3, i2).Value + " ")) = False Then
                                'строка уже записана и определеять больше не надо
                                For i3 As Integer = i2 + 1 To DataGridView10.RowCount - 1
                                    'сравниваем до конца таблицы
                                    If DataGridView10.Item(3, i2).Value = DataGridView10.Item(3, i3).Value Then
                                        strpovt = strpovt + " " + DataGridView10.Item(3, i2).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If strpovt <> "" Then
                            strpovt = "На трассе: " + DredX(i) + "-одинаковые опоры №:" + strpovt
                            s1 = strpovt + (Chr(13)) + "Продолжить???"
                            otvet2 = MsgBox(s1, vbYesNoCancel + vbQuestion + TopMostMsg, "Сообщение")
                            ' Declining skips this line's rows but still runs the grid reset at
                            ' Далее.
                            If otvet2 = vbNo Or otvet2 = vbCancel Or otvet2 = vbAbort Or otvet2 = vbIgnore Then
                                GoTo Далее
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    If DataGridView10.RowCount <> 0 Then
                        For i1 As Integer = 0 To DataGridView10.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim oott As Integer = 0
                            ' With the range filter on, a row qualifies only if its number is not
                            ' the "-//-" placeholder and its key in column 38 lies within o1..o3.
                            ' Without the filter, every row qualifies.
                            If oo = 1 Then
                                If DataGridView10.Item(3, i1).Value <> "-//-" Then
                                    If o1 <= DataGridView10.Item(38, i1).Value And o3 >= DataGridView10.Item(38, i1).Value Then
                                        oott = 1
                                    End If
                                End If
                            Else
                                oott = 1
                            End If
                            ' Rows whose type in column 6 is one of the two branch kinds are never
                            ' written.
                            If DataGridView10.Item(6, i1).Value <> "3. Ответвление" And DataGridView10.Item(6, i1).Value <> "6. Ответвление (без выноски провода)" Then
                                If oott = 1 Then
                                    'перем что куда
                                    Dim kuda1 As Object = Nothing
                                    kuda1 = DataGridView10.Item(1, i1).Value
                                    ' The first qualifying row of a line is preceded by a header
                                    ' row holding the line's ordinal (for example "2." for the
                                    ' second name) and its name. Its empty third column later
                                    ' marks it for merging in Word.
                                    If com1 = 0 Then
                                        mmm(k7, 1) = i + 1 & "."
                                        mmm(k7, 2) = DredX(i)
                                        mmm(k7, 3) = ""
                                        mmm(k7, 4) = ""
                                        mmm(k7, 5) = ""
                                        mmm(k7, 6) = ""
                                        mmm(k7, 7) = ""
                                        mmm(k7, 8) = ""
                                        k7 = k7 + 1
                                    End If
                                    Dim nh As Object = Nothing
                                    ' Column 11 holds an indexable coordinate pair. Element 1 goes
                                    ' to the second table column and element 0 to the third, both
                                    ' with four decimals. Column 13 goes to the fourth column.
                                    nh = DataGridView10.Item(11, i1).Value
                                    mmm(k7, 1) = DataGridView10.Item(3, i1).Value
                                    mmm(k7, 2) = Format(nh(1), "0.0000")
                                    mmm(k7, 3) = Format(nh(0), "0.0000")
                                    mmm(k7, 4) = DataGridView10.Item(13, i1).Value
                                    k7 = k7 + 1
                                    com1 = 1
                                End If
                            End If
                        Next
                    End If
                    ' com1 stays 0 when no row of this line qualified. iio = 1 records that at
                    ' least one line produced rows, which Word output requires.
                    If com1 = 0 Then
                        MsgBox("НЕ обнаружена линия: " + DredX(i), vbOKOnly + MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                    Else
                        iio = 1
                    End If
Далее:
                    ' In pick mode, or with several lines, the grid is cleared and OKOF is reset,
                    ' so the next line or the next run loads fresh data. A single line loaded from
                    ' the drawing stays in the grid for reuse.
                    If RadioButton4.Checked = True Or DredX.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
            Dim w1 As New Object
            Try
                If k7 > 0 And iio = 1 Then
                    'есть что искать
                    Dim w As New Object
                    Dim w2 As New Object
                    Dim com11 As Integer = 0
                    Try
                        ' The template in the folder put takes precedence over the one under the
                        ' application's Файлы folder. A running Word is reused. com11 = 1 records
                        ' that this handler started Word itself, so Word is quit if the save is
                        ' cancelled.
                        If File.Exists(put + "Ведомость координат.docx") Then
                            Try
                                w1 = GetObject(, "Word.Application")
                            Catch wwwre As Exception
                                w1 = CreateObject("Word.Application")
                                com11 = 1
                            End Try
                            w2 = w1.Documents.Open(put + "Ведомость координат.docx")
                        Else
                            'нет - берём стандартный - если есть
                            If File.Exists(Application.StartupPath + "\Файлы\Ведомость координат.docx") Then
                                Try
                                    w1 = GetObject(, "Word.Application")
                                Catch wwwre As Exception
                                    w1 = CreateObject("Word.Application")
                                    com11 = 1
                                End Try
                                w2 = w1.Documents.Open(Application.StartupPath + "\Файлы\Ведомость координат.docx")
                            Else
                                'стандартных нет - приложение накрылось
                                MsgBox("ШАБЛОН отсутствуют!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                GoTo Выход
                            End If
                        End If
                    Catch oooo1 As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                        GoTo Выход
                    End Try
                    ' Word stays hidden while the table is filled and is shown after saving, or
                    ' when filling or saving fails.
                    w1.Visible = False
                    SaveFileDialog1.FileName = "Ведомость координат"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                    ' thread1 runs StartForm while the table is filled and is aborted after saving
                    ' and again at Выход; failures to start or abort it are ignored.
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Try
                            thread1 = New System.Threading.Thread(AddressOf StartForm)
                            thread1.Start()
                        Catch
                        End Try
                        ' Row 1 of the template table is left untouched. Rows are appended
                        ' whenever the buffer outgrows the template.
                        Dim rt As Integer = 2 'с какой строки пишем в ворд
                        Dim t1 As Object = w2.Tables(1)
                        Dim hh, pp1 As Integer
                        hh = 0 : pp1 = 0
                        For i1 As Integer = 0 To k7 - 1
                            If rt > t1.Rows.Count Then
                                t1.Rows.Add()
                            End If
                            ' A three-column template receives the number and coordinates only. A
                            ' wider one also gets the fourth value, unless it is "0".
                            If t1.Columns.Count = 3 Then
                                t1.Cell(rt, 1).Range.Text = mmm(i1, 1)
                                t1.Cell(rt, 2).Range.Text = mmm(i1, 2)
                                t1.Cell(rt, 3).Range.Text = mmm(i1, 3)
                            Else
                                t1.Cell(rt, 1).Range.Text = mmm(i1, 1)
                                t1.Cell(rt, 2).Range.Text = mmm(i1, 2)
                                t1.Cell(rt, 3).Range.Text = mmm(i1, 3)
                                If mmm(i1, 4) <> "0" Then
                                    t1.Cell(rt, 4).Range.Text = mmm(i1, 4)
                                End If
                            End If
                            rt = rt + 1
                        Next
                        Dim tm As String
                        Dim ce As Object
                        Try
                            For i As Object = 2 To t1.Rows.Count - 1
                                ' Word cell text ends with the end-of-cell mark Chr(13)+Chr(7), so
                                ' a cell holding only that mark is empty. A row with an empty
                                ' third cell is a line header: the texts of cells 1 and 2 are
                                ' joined ("1." and the name become "1. name"), cells 1 through 4
                                ' are merged, and the joined text is written into the merged cell.
                                ' Any Word error ends this pass without stopping the save.
                                If t1.Cell(i, 3).Range.Text = Chr(13) + Chr(7) Or t1.Cell(i, 3).Range.Text = "" Then
                                    tm = t1.Cell(i, 1).Range.Text + " " + t1.Cell(i, 2).Range.Text
                                    tm = tm.Replace(Chr(13) + Chr(7), "").Replace(Chr(13), "")
                                    ce = t1.Cell(i, 1)
                                    ce.Merge(t1.Cell(i, 4))
                                    t1.Cell(i, 1).Range.Text = tm
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' SaveAs writes to the chosen path, so the template file stays as it was
                        ' unless the same path was chosen.
                        w2.SaveAs(SaveFileDialog1.FileName)
                        w2.Activate()
                        w1.Visible = True
                        Try
                            thread1.Abort()
                        Catch
                        End Try
                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                        MsgBox("Ведомость опор СФОРМИРОВАНА и открыта!!!", vbOKOnly + MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                    Else
                        'надобность в таблице опор отпала - закрываем
                        w2.Close()
                        w1.Visible = True
                        If com11 = 1 Then
                            w1.Quit()
                        End If
                    End If
                End If
            Catch ex As Exception
                ' A failure while filling or saving leaves the document open and shows Word so the
                ' user can see it.
                w1.Visible = True
                MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, vbOKOnly + MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
            End Try
        Catch ex As Exception
        End Try
Выход:
        ' Every path reaches this point, including early exits. It undoes the UI changes made
        ' while the grid was processed: the toolbar buttons return, and the progress bar is hidden
        ' and reset.
        Try
            thread1.Abort()
        Catch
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
