' Builds a crossings sheet in Word from pole data held in DataGridView10. The command first checks
' that a CAD program is running and idle, that the form's inputs fit together and that the user
' confirms. It then either parses a pole-number range or lets the user pick pole blocks on screen.
' For each line name in Namelinii it fills the grid through MASSIVPAM or MASSIVVIBPAM and collects
' a heading row plus one row per crossing into MMM. The rows are then written into the first table
' of a Word template, which is saved under a chosen name. Every early exit jumps to metka, which
' stops the helper thread and restores the toolbar and progress bar.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml
Imports System.Xml.XPath


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validation failures and user cancellations leave through GoTo metka, so the cleanup at the
    ''' end of the method still runs for them.
    ''' </summary>
    Private Sub ToolStripMenuItem18_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem18.Click


        ' When Первоначальная.MOZHNO99 is 1, calculations are switched off: nothing is checked or
        ' built, and only the cleanup after metka runs.
        If Первоначальная.MOZHNO99 = 1 Then ' ВКЛ/ВЫКЛ расчетных операций
            GoTo metka
        End If


        'формируем ведомость пересечений

        '*************************************************************************
        Dim ALLTRASSA = 0 ' Линия с несколькими трассами
        ' Otvet, Caption, Style and Response are reused by the later duplicate-pole prompt, which
        ' therefore keeps the Yes/No/Cancel style set here.
        Dim Otvet As String
        Dim Caption As String
        Dim Style As MsgBoxStyle
        Dim Response As MsgBoxResult


        ' Each supported CAD program is attached the same way. GetActiveObject takes the running
        ' instance registered under progIDstr, so a failure means the program is not started and
        ' the command stops.
        If progIDstr = "AutoCAD.Application" Then 'AutoCAD
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End Try
            Try
                ' A program that is not quiescent is still busy with a command and would not take
                ' the selection or SendCommand calls made later. If the state query itself throws,
                ' the check is skipped and work goes on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo metka
                End If
            Catch ex As Exception
            End Try
        End If

        If progIDstr = "NanoCAD.Application" Then 'nanoCAD
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End Try
            Try
                ' nanoCAD is asked through GetState instead of GetAcadState; apart from that, the
                ' busy check matches the other two programs.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo metka
                End If
            Catch ex As Exception
            End Try
        End If

        If progIDstr = "BricscadApp.AcadApplication" Then 'BricsCAD
            Try
                AcadApp = Marshal.GetActiveObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo metka
                End If
            Catch ex As Exception
            End Try
        End If


        Try
            ' While the TELREVAN line list is open, the line choice has not been confirmed with
            ' OK, so the sheet is not built yet.
            If TELREVAN.Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End If
        Catch ex As Exception

        End Try


        Try
            ' With linii = 0 a single line is processed and ComboBox6 must hold a name. With linii
            ' = 1 several lines are processed, and that mode cannot be combined with the
            ' between-poles segment of RadioButton2.
            If ComboBox6.Text = "" And linii = 0 Then
                MsgBox("НЕ выбрано имя линии!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End If

            If linii = 1 And RadioButton2.Checked = True Then
                MsgBox("Для режима с несколькими линиями нельзя выбирать - Участок между опорами!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End If
        Catch ex As Exception

        End Try

        Try
            ' A red status label means the active drawing is no longer ActName, as the message
            ' tells the user.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" & Chr(13) & "Активируйте: " & ActName & Chr(13) & "или обновите файл", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo metka
            End If
        Catch ex As Exception

        End Try
        ' Segment mode needs at least one bound. Either box may stay empty, and the empty side is
        ' left open when the bounds are parsed below.
        If RadioButton2.Checked = True And TextBox7.Text = "" And TextBox8.Text = "" Then
            MsgBox("Введи НОМЕРА опор участка!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo metka
        End If

        ' ЗАПРОС ДЕЙСТВИТЕЛЬНО ЛИ ФОРМИРОВАТЬ ВЕДОМОСТЬ В WORD ?*****************************************
        Otvet = "Вы уверены, что хотите сформировать " &
                "Ведомость пересечений" &
                " в Word???"
        Style = vbYesNoCancel
        Caption = "Сообщение"
        ' Only Yes goes on; No, Cancel and the other listed results all leave through metka.
        Response = MsgBox(Otvet, Style + vbQuestion + TopMostMsg, Caption)
        If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel _
            Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
            GoTo metka
        Else
        End If
        '*************************************************************


        '***********Получаем диапазон опор
        Dim MEG10 = 0
        Dim DIAPAZON As Integer
        DIAPAZON = 0
        Dim DIAPAZON1 As Integer
        DIAPAZON1 = 0
        Dim DIAPAZON2 As Integer

        ' Any failure while parsing, such as a number too large for an Integer, is swallowed, and
        ' the bounds keep the values they already hold.
        Try
            ' For a single line in segment mode, each bound is encoded as one integer so it can be
            ' compared with column 38 of DataGridView10. MEG10 = 1 switches that filter on in the
            ' row loop.
            If RadioButton2.Checked = True And linii = 0 Then
                MEG10 = 1
                Dim nomer3 = ""
                If TextBox7.Text = "" Then
                    DIAPAZON = 0
                Else
                    nomer3 = TextBox7.Text
                    ' Each run of digits becomes one part. One part n gives n*100000, two parts
                    ' a,b give a*100000+b, and three parts a,b,c give a*100000+b*1000+c. For
                    ' example, "12/3" gives 1200003 and "12/3/4" gives 1203004; any other count
                    ' leaves the start at 0.
                    Dim substrings6 = (From M As Match In Regex.Matches(nomer3, "[0-9]+(\[0-9]+)?")
                                       Select M.Groups(0).Value).ToArray
                    If substrings6.Length = 1 Then
                        DIAPAZON = CDbl(substrings6(0)) * 100000
                    End If
                    If substrings6.Length = 2 Then
                        DIAPAZON = CDbl(substrings6(0)) * 100000 + CDbl(substrings6(1))
                    End If
                    If substrings6.Length = 3 Then
                        DIAPAZON = CDbl(substrings6(0)) * 100000 + CDbl(substrings6(1)) * 1000 + CDbl(substrings6(2))
                    End If

                End If
                If TextBox8.Text = "" Then
                    ' An empty end box becomes 100000000, so every row with a column 38 value up
                    ' to that number passes the upper bound.
                    DIAPAZON1 = 100000000
                Else
                    nomer3 = TextBox8.Text
                    Dim substrings6 = (From M As Match In Regex.Matches(nomer3, "[0-9]+(\[0-9]+)?")
                                       Select M.Groups(0).Value).ToArray
                    If substrings6.Length = 1 Then
                        DIAPAZON1 = CDbl(substrings6(0)) * 100000
                    End If
                    If substrings6.Length = 2 Then
                        DIAPAZON1 = CDbl(substrings6(0)) * 100000 + CDbl(substrings6(1))
                    End If
                    If substrings6.Length = 3 Then
                        DIAPAZON1 = CDbl(substrings6(0)) * 100000 + CDbl(substrings6(1)) * 1000 + CDbl(substrings6(2))
                    End If

                End If
                '***************
            End If
        Catch
        End Try


        Dim PPP = ""

        Dim T(2) As Double
        Dim R(2) As Double
        T(0) = 1000000000
        T(1) = -100000000
        R(0) = 1000000000
        R(1) = -100000000

        ' Stays Nothing unless poles are picked on screen; it is passed to MASSIVVIBPAM for every
        ' line.
        Dim selSet As Object = Nothing

        'выбираем опоры в пикете на трассе
        If RadioButton4.Checked = True Then

            If progIDstr = "NanoCAD.Application" Then

                'снимаем выделение
                Try
                    ' Clears any current nanoCAD selection before the user picks poles.
                    Activdoc.SendCommand("UnSelectAll" & vbCr)
                Catch ex As Exception

                End Try


            End If

            'делаем активным окно Автокада
            Try
                ' The CAD main window is brought to the front for picking. If no process has the
                ' expected name, indexing with (0) throws and the window is left as it is. nanoCAD
                ' is looked up as ncad first, then as nano.
                Dim p3 As New Process
                If progIDstr = "AutoCAD.Application" Then p3 = Process.GetProcessesByName("acad")(0) 'AutoCAD
                If progIDstr = "NanoCAD.Application" Then 'nanoCAD
                    Try
                        p3 = Process.GetProcessesByName("ncad")(0)
                    Catch ex As Exception
                        p3 = Process.GetProcessesByName("nano")(0)
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then p3 = Process.GetProcessesByName("bricscad")(0) 'BricsCAD
                SetForegroundWindow(p3.MainWindowHandle)
            Catch ex As Exception
            End Try

            Try
                MsgBox("Выберите опоры в файле!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            Catch ex As Exception
            End Try

            Dim oldSelSet As Object = Nothing
            Try
                ' A selection set named PolesSelection left from an earlier run is deleted first,
                ' because SelectionSets.Add fails when the name already exists.
                Dim items As Object = Activdoc.SelectionSets

                For Each selSet In items
                    If selSet.Name = "PolesSelection" Then
                        selSet.Delete()
                        Exit For
                    End If
                Next

                ' Filter code 0 is the DXF entity type, so with the value insert only block
                ' references can be picked.
                Dim filterType(0) As Short
                Dim filterData(0) As Object
                filterType(0) = 0
                filterData(0) = "insert"
                ' Создаём выборку SelectionSet
                selSet = Activdoc.SelectionSets.Add("PolesSelection")
                ' Выбор объектов на экране AutoCAD
                selSet.SelectOnScreen(filterType, filterData)
                ' An empty pick, or any error while picking, ends the command.
                If selSet.Count = 0 Then
                    MsgBox("Вы не выбрали опоры на трассе!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo metka
                End If

            Catch ex As Exception
                GoTo metka
            End Try
        End If

        ' Each row of MMM is one sheet row, with indices 0 to 500 counted by comment. Columns 1 to
        ' 9 hold the cell texts.
        Dim MMM(500, DISTANCE - 1)
        ' The next free row of MMM; after the line loop it equals the number of rows to write.
        Dim comment As Integer
        comment = 0
        Try

            ' Namelinii lists line names separated by ^, and each is processed in turn. An empty
            ' value produces no rows and no Word output.
            If Namelinii <> "" Then
                Dim substrings8() As String
                substrings8 = Namelinii.Split(New [Char]() {"^"c})
                '************************ Обработка
                For OB = 0 To substrings8.Length - 1 'Условие выполняется для каждой стойки
                    Dim KOL1 = 0
                    Dim comment1 = ""
                    Dim opora = 0
                    Try
                        ' OKOF = 0 means DataGridView10 must be filled for this line, after which
                        ' OKOF is set to 1. When OKOF is already 1, the grid already in place is
                        ' used as it is, and only the progress bar and toolbar are prepared.
                        If OKOF = 0 Then

                            If RadioButton4.Checked = True Then
                                Try
                                    'Выбираем опоры на трассе с помощью пикетов
                                    MASSIVVIBPAM(substrings8(OB), selSet)
                                Catch ex As Exception
                                End Try
                            Else
                                Try
                                    'Выбираем опоры в заданном промежутке (между несколькими стойками)
                                    MASSIVPAM(substrings8(OB))
                                Catch ex As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else
                            ' The maximum is the row count, and the row loop below steps the bar
                            ' twice per row.
                            ToolStripProgressBar1.Visible = True
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Maximum = DataGridView10.RowCount
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1

                            ' These toolbar buttons stay hidden while the sheet is built and are
                            ' shown again after metka.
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

                        ' Each row up to the last is compared with every later row on column 3. A
                        ' repeated pole number is added once, padded by spaces so that Contains
                        ' matches whole numbers: " 5 " is not found inside " 15 ".
                        For I As Integer = 0 To DataGridView10.RowCount - 2
                            'формируем строку номеров опор. Исключаем дублирующиеся номера.
                            'Сюда закладываем только уникальные номера опор
                            If comment1.Contains(" " + DataGridView10.Item(3, I).Value + " ") = False Then
                                For I1 As Integer = I + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, I).Value = DataGridView10.Item(3, I1).Value Then
                                        comment1 = comment1 + " " + DataGridView10.Item(3, I).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next

                        ' Duplicate pole numbers only raise a warning. Yes keeps the line; any
                        ' other answer jumps to metka1, skipping the line without adding any rows
                        ' for it.
                        If comment1 <> "" Then
                            comment1 = "На трассе: " + substrings8(OB) + "-одинаковые опоры №:" + comment1
                            Otvet = comment1 + Chr(13) + "Продолжить???"
                            Caption = "Сообщение"
                            Response = MsgBox(Otvet, Style + vbQuestion + TopMostMsg, Caption)
                            If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel _
                                Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then
                                GoTo metka1
                            Else
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    If DataGridView10.RowCount <> 0 Then
                        For I As Integer = 0 To DataGridView10.RowCount - 1

                            ToolStripProgressBar1.PerformStep()
                            ToolStripProgressBar1.PerformStep()

                            Dim KOL = 0
                            ' In segment mode a row counts only if column 3 is not the -//- mark
                            ' and its column 38 value lies between DIAPAZON and DIAPAZON1
                            ' inclusive. With bounds 1200000 and 1500000, a row holding 1203004
                            ' passes; in other modes every row counts.
                            If MEG10 = 1 Then
                                If DataGridView10.Item(3, I).Value <> "-//-" Then
                                    If DIAPAZON <= DataGridView10.Item(38, I).Value And DIAPAZON1 >= DataGridView10.Item(38, I).Value Then
                                        KOL = 1
                                    End If
                                End If
                            Else
                                KOL = 1
                            End If
                            If KOL = 1 Then


                                Dim Ar21 As Object = Nothing
                                Ar21 = DataGridView10.Item(1, I).Value

                                'формируем ведомость пересечений
                                '1 проход (Point) -  выбираем все пересечения опоры, формируем массив.
                                If opora = 0 Then

                                    ' The first counted row of a line adds a heading row. It holds
                                    ' the line's position in Namelinii plus a dot (for example
                                    ' "2." for the second name) and the line name, with the other
                                    ' cells blank.
                                    MMM(comment, 1) = CStr(OB + 1) + "."
                                    MMM(comment, 2) = substrings8(OB)
                                    MMM(comment, 3) = ""
                                    MMM(comment, 4) = ""
                                    MMM(comment, 5) = ""
                                    MMM(comment, 6) = ""
                                    MMM(comment, 7) = ""
                                    MMM(comment, 8) = ""
                                    MMM(comment, 9) = ""

                                    comment = comment + 1
                                End If

                                ' Column 40 holds the pole's crossings: entries are split by ^ and
                                ' fields within an entry by *. An empty value or 0 means the pole
                                ' has none.
                                If DataGridView10.Item(40, I).Value <> "" And DataGridView10.Item(40, I).Value <> "0" Then '
                                    Dim substrings9() As String
                                    substrings9 = DataGridView10.Item(40, I).Value.ToString().Split(New [Char]() {"^"c})
                                    For H = 0 To substrings9.Length - 1 '
                                        Dim substrings10() As String
                                        substrings10 = substrings9(H).Split(New [Char]() {"*"c})
                                        ' An 8-field entry is taken in field order, with field 4
                                        ' left out. Any other entry uses fields 0, 1, 4, 5, 7, 8
                                        ' and 9, so it needs at least 10 fields.
                                        If substrings10.Length = 8 Then
                                            MMM(comment, 1) = DataGridView10.Item(3, I).Value
                                            MMM(comment, 2) = substrings10(0)
                                            MMM(comment, 3) = substrings10(1)
                                            MMM(comment, 4) = substrings10(2)
                                            MMM(comment, 5) = substrings10(3)
                                            ' Cell 6 does not come from the entry. It is the value
                                            ' of the first element of the column 1 object divided
                                            ' by MASHTAB, then formatted with OKRUGLENIE; for
                                            ' example, 2500 with MASHTAB 100 gives 25 before
                                            ' formatting.
                                            MMM(comment, 6) = Format(CDbl(Ar21(0).value) / MASHTAB, Первоначальная.OKRUGLENIE)
                                            MMM(comment, 7) = substrings10(5)
                                            MMM(comment, 8) = substrings10(6)
                                            MMM(comment, 9) = substrings10(7)
                                        Else
                                            MMM(comment, 1) = DataGridView10.Item(3, I).Value
                                            MMM(comment, 2) = substrings10(0)
                                            MMM(comment, 3) = substrings10(1)
                                            MMM(comment, 4) = substrings10(4)
                                            MMM(comment, 5) = substrings10(5)
                                            MMM(comment, 6) = Format(CDbl(Ar21(0).value) / MASHTAB, Первоначальная.OKRUGLENIE)
                                            MMM(comment, 7) = substrings10(7)
                                            MMM(comment, 8) = substrings10(8)
                                            MMM(comment, 9) = substrings10(9)
                                        End If
                                        comment = comment + 1
                                    Next
                                End If
                                ' Set after the first counted row, even one without crossings, so
                                ' the heading row is written only once per line.
                                opora = 1
                            End If

                        Next
                    End If
                    ' No counted row means the line gave nothing, for example an empty grid or no
                    ' pole inside the range. The line is reported and skipped.
                    If opora = 0 Then MsgBox("НЕ обнаружена линия: " + substrings8(OB), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : GoTo metka1

                    ' At least one line produced rows, which allows the Word output.
                    ALLTRASSA = 1
metka1:

                    ' In pick mode, or with several lines, the grid is cleared and OKOF is reset
                    ' so the next line refills it. A single line in the other modes keeps its
                    ' grid.
                    If RadioButton4.Checked = True Or substrings8.Length > 1 Then
                        DataGridView10.RowCount = 0
                        OKOF = 0
                    End If

                    ' The bar is filled after each line whether or not rows were found.
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum

                Next
            End If
            ' objWB1 is the Word application, objWB2 the opened template document, and objWB its
            ' first table.
            Dim objWB1 As New Object
            Try
                If comment > 0 And ALLTRASSA = 1 Then

                    Dim objWB As New Object
                    Dim objWB2 As New Object

                    ' Set to 1 when this command started Word itself, so Word is quit again if the
                    ' user cancels the save.
                    Dim exFlagNotOpen As Integer = 0

                    Try
                        ' The template is looked for first in the folder put, then in the Файлы
                        ' folder beside the program. A running Word is reused through GetObject;
                        ' otherwise a new one is created.
                        If System.IO.File.Exists(put & "Ведомость пересечений.docx") Then
                            Try
                                objWB1 = GetObject(, "Word.Application")
                            Catch exc As Exception
                                objWB1 = CreateObject("Word.Application")
                                exFlagNotOpen = 1
                            End Try
                            objWB2 = objWB1.Documents.Open(put & "Ведомость пересечений.docx")
                        ElseIf System.IO.File.Exists(Application.StartupPath & "\Файлы\Ведомость пересечений.docx") Then
                            Try
                                objWB1 = GetObject(, "Word.Application")
                            Catch exc As Exception
                                objWB1 = CreateObject("Word.Application")
                                exFlagNotOpen = 1
                            End Try
                            objWB2 = objWB1.Documents.Open(Application.StartupPath & "\Файлы\Ведомость пересечений.docx")
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo metka
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo metka
                    End Try


                    ' Word stays hidden while the table is filled, and is shown after saving or
                    ' when filling or saving fails.
                    objWB1.Visible = False
                    SaveFileDialog1.FileName = "Ведомость пересечений"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"


                    ' Cancelling the save dialog closes the template document instead of filling
                    ' it.
                    If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                        Dim i1 As Integer
                        Try
                            ' StartForm runs on its own thread while the table is filled. The
                            ' thread is aborted after saving, and again at metka if filling stops
                            ' early.
                            thread1 = New Thread(New ThreadStart(AddressOf Me.StartForm))
                            thread1.Start()
                        Catch ex As Exception
                        End Try


                        ' Table rows before row 3 are left as they are and data starts at row 3. A
                        ' row is appended whenever the next index would be past the table's last
                        ' row.
                        i1 = 3
                        objWB = objWB2.Tables(1)
                        For IIK = 0 To comment - 1
                            If i1 > objWB.Rows.Count Then objWB.Rows.Add()
                            With objWB.Cell(i1, 1)
                                .Range.Text = MMM(IIK, 1)
                            End With
                            With objWB.Cell(i1, 2)
                                .Range.Text = MMM(IIK, 2)
                            End With
                            With objWB.Cell(i1, 3)
                                .Range.Text = MMM(IIK, 3)
                            End With
                            With objWB.Cell(i1, 4)
                                .Range.Text = MMM(IIK, 4)
                            End With
                            With objWB.Cell(i1, 5)
                                .Range.Text = MMM(IIK, 5)
                            End With
                            With objWB.Cell(i1, 6)
                                .Range.Text = MMM(IIK, 6)
                            End With
                            ' Cells 7 and 8 take MMM columns 8 and 7, in swapped order.
                            With objWB.Cell(i1, 7)
                                .Range.Text = MMM(IIK, 8)
                            End With
                            With objWB.Cell(i1, 8)
                                .Range.Text = MMM(IIK, 7)
                            End With
                            With objWB.Cell(i1, 9)
                                .Range.Text = MMM(IIK, 9)
                            End With
                            i1 = i1 + 1
                        Next

                        ' SaveAs writes the document to the chosen path, so the template file
                        ' itself stays unchanged.
                        objWB2.SaveAs(SaveFileDialog1.FileName)
                        objWB2.Activate()

                        objWB1.Visible = True

                        Try
                            thread1.Abort()
                        Catch ex As Exception
                        End Try


                        ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum

                    Else
                        objWB2.Close()
                        objWB1.Visible = True
                        If exFlagNotOpen = 1 Then objWB1.Quit()
                    End If

                    ' This message is shown after either branch, including a cancelled save.
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                End If
            Catch ex As Exception
                objWB1.Visible = True
                ' The exception text is added so the user sees why filling or saving stopped.
                MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try
        Catch
        End Try

metka:
        ' thread1 may never have been started on the path that led here, so Abort is wrapped in
        ' Try.
        Try
            thread1.Abort()
        Catch ex As Exception
        End Try

        ' Restores the toolbar buttons hidden during processing. This also runs after validation
        ' failures, where they were never hidden.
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

        ' The bar is hidden and reset to zero so the next run starts from an empty bar.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Maximum = 0

    End Sub


End Class
