' Builds an equipment list in Word from the support rows of one or more selected lines. After a
' CAD check, a confirmation and a number range, each line name is loaded into DataGridView10 and
' its rows are filtered. The support numbers of each line are sorted into nine equipment
' categories, all held in one row of the Linii array. A settings dialog follows, then a Word
' template's first table is filled from Linii using the category names and flags in
' Form1.VEDOBORUD, and the document is saved under a name the user picks. Label 100 ends one
' line's pass, and label 200 skips to the final Form4.Close.
Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

#Region "Формирование ведомости оборудования в Word"

    ''' <summary>
    ''' Every early exit except the CAD check jumps to label 200, so Form4 is closed at the end. The
    ''' CAD check leaves with Exit Sub and does not touch Form4. An exception that no inner block
    ''' catches ends the run silently at an outer empty Catch.
    ''' </summary>
    Private Sub ToolStripMenuItem54_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem54.Click
        Try
            ' Namelinii holds the selected line names joined by "^". An empty value means no line
            ' was chosen, so the run stops before any CAD or Word work.
            If Namelinii = "" Then MsgBox("Выберите линию из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : GoTo 200
            Dim otv As Integer = 0
            ' FunCAD reports through otv, and a value of 1 stops the handler at once, before any
            ' message or progress step.
            Form1.FunCAD(otv, Form1.AcadApp, Form1.Activdoc)
            If otv = 1 Then Exit Sub
            Dim DR As MsgBoxResult
            Dim message, title As String
            Dim buttons As MsgBoxStyle
            message = "Вы уверены, что хотите СФОРМИРОВАТЬ ведомость оборудования в Word???"  ' Define message.
            buttons = vbYesNoCancel
            title = "Сообщение"     ' Define title.
            DR = MsgBox(message, buttons + vbQuestion + TopMostMsg, title)
            ' Only Yes continues. No and Cancel jump to the end, and the Abort and Ignore tests
            ' cannot match with this button set.
            If DR = vbNo Or DR = vbCancel Or DR = vbAbort Or DR = vbIgnore Then GoTo 200

            Dim Otvetstv As Integer = 0
            Dim MIN As Double = 0
            ' MIN and MAX start as a wide range that MINMAS may narrow. MINMAS also sets Otvetstv,
            ' which decides below whether rows are filtered by column 38 at all.
            Dim MAX As Double = 100000000

            MINMAS(MIN, MAX, Otvetstv)
            ' A reversed range such as MIN = 20 and MAX = 10 would accept no row in range mode, so
            ' it is rejected here.
            If MIN > MAX Then
                MsgBox("Установите корректно номера опор!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 200

            End If


            '*********************************************
            '*оформляем и открываем Ведомость оборудования*
            '*********************************************
            Dim vyk As Integer = 0
            Dim NET(2) As Double ' массив для определения координат
            Dim GEO(2) As Double ' координаты
            'координаты только по для точек выноски
            Dim Xmin As Double = 1000000000
            Dim Xmax As Double = -100000000
            Dim Ymin As Double = 1000000000
            Dim Ymax As Double = -100000000
            Try
                'Число записей в массиве должно быть на 1 больше так ка есть строка шапки с картинкой
                Dim Linii(200, 10) As String
                ' Nomer_linii becomes 1 once any line yields accepted rows and is never reset. A
                ' later line that is not found therefore does not block the Word output for
                ' earlier ones.
                Dim Nomer_linii As Integer = 0
                Dim massiv_LINII() As String
                ' Each "^"-separated name gets its own pass; for example, "L1^L2" gives two
                ' passes.
                massiv_LINII = Namelinii.Split("^")
                For h = 0 To massiv_LINII.Length - 1
                    ' These values hold state for one line. povtor collects duplicated support
                    ' numbers, and oten turns to 1 at the first accepted row, so only one Linii
                    ' row is opened per line.
                    Dim otvet = 0
                    Dim povtor As String = ""
                    Dim oten As Integer = 0
                    Dim Nazv_lini As String = ""
                    ' DataGridView10 is emptied at the end of every pass, so the rows read below
                    ' for this line come from this call.
                    MASSIVPAM(massiv_LINII(h))
                    Try
                        ' Finds support numbers (column 3) that occur more than once. Each row is
                        ' compared with the rows after it, and a number is added only once,
                        ' wrapped in spaces. For column 3 values 1, 2, 1, 1, the first row matches
                        ' the third and povtor becomes " 1 "; the later 1s are then skipped by the
                        ' Contains check. The padding keeps " 1 " from matching inside " 11 ".
                        For i = 0 To DataGridView10.RowCount - 2
                            If povtor.Contains(" " + DataGridView10.Item(3, i).Value + " ") = False Then
                                For ii = i + 1 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(3, i).Value = DataGridView10.Item(3, ii).Value Then
                                        povtor = povtor + " " + DataGridView10.Item(3, i).Value + " "
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If povtor <> "" Then
                            povtor = "На трассе: " + massiv_LINII(h) + "-одинаковые опоры №:" + povtor
                            message = povtor + vbCr + "Продолжить???"
                            title = "Сообщение"     ' Define title.
                            DR = MsgBox(message, buttons + vbQuestion + TopMostMsg, title)
                            ' Declining jumps to label 100 before any row of this line is stored,
                            ' so the line adds nothing to Linii and does not set Nomer_linii.
                            If DR = vbNo Or DR = vbCancel Or DR = vbAbort Or DR = vbIgnore Then GoTo 100
                        End If
                    Catch ex As Exception
                    End Try
                    ' Fills defaults in the shared settings table. Row 0 holds the title. For rows
                    ' 1–9, column 0 is a flag that must be "1" for that category to reach the Word
                    ' table, so an unset flag leaves the category out.
                    If Form1.VEDOBORUD(0, 0) = "" Then Form1.VEDOBORUD(0, 0) = "Ведомость оборудования"
                    For i = 1 To 9
                        If Form1.VEDOBORUD(i, 0) = "" Then Form1.VEDOBORUD(i, 0) = "0"
                    Next
                    If DataGridView10.RowCount <> 0 Then
                        ' Each row first takes a progress step, and then file_ok decides whether
                        ' the row is counted.
                        For i = 0 To DataGridView10.RowCount - 1

                            Form4.ProgressBar1.PerformStep()
                            Dim file_ok As Integer = 0
                            '= 1 вывод опоры по двум отрезкам        
                            If Otvetstv = 1 Then
                                If DataGridView10.Item(3, i).Value <> "-//-" Then
                                    If MIN <= DataGridView10.Item(38, i).Value And MAX >= DataGridView10.Item(38, i).Value Then file_ok = 1
                                End If
                            Else
                                file_ok = 1
                            End If
                            ' ToolStripComboBox6 narrows the rows further. Index 1 drops branch
                            ' rows, index 2 keeps only branch rows, and index 0 keeps both. The
                            ' block tag in column 0 decides how a branch row is recognised: column
                            ' 6 for this tag, column 2 for the next one. Rows with other tags pass
                            ' this filter unchanged.
                            If DataGridView10.Item(0, i).Tag = "Блок_ЛЭП_ПРО_Опора2023" Then
                                If ToolStripComboBox6.SelectedIndex = 1 Then
                                    If DataGridView10.Item(6, i).Value = "Абонентское ответвление" Then file_ok = 0 '= 1 вывод основные опоры  '= 2 вывод абонентских ответвлений
                                End If
                                If ToolStripComboBox6.SelectedIndex = 2 Then
                                    If DataGridView10.Item(6, i).Value <> "Абонентское ответвление" Then file_ok = 0
                                End If
                            End If
                            If DataGridView10.Item(0, i).Tag = "Блок_Опора_Нилед" Then
                                If ToolStripComboBox6.SelectedIndex = 1 Then
                                    If DataGridView10.Item(2, i).Value = "Отв. №" Then file_ok = 0
                                End If
                                If ToolStripComboBox6.SelectedIndex = 2 Then
                                    If DataGridView10.Item(2, i).Value <> "Отв. №" Then file_ok = 0
                                End If

                            End If
                            If file_ok = 1 Then
                                ' Column 21 carries category tags joined by "^", each starting
                                ' with a category digit and "]".
                                Dim VOLTAG As String = DataGridView10.Item(21, i).Value
                                ' The first accepted row of this line opens a new Linii row, and
                                ' every later accepted row of the same line appends to it.
                                If oten = 0 Then
                                    vyk += 1 ' общий счетчик точек выноски
                                    Linii(vyk, 0) = ""
                                    Linii(vyk, 1) = ""
                                    Linii(vyk, 2) = ""
                                    Linii(vyk, 3) = ""
                                    Linii(vyk, 4) = ""
                                    Linii(vyk, 5) = ""
                                    Linii(vyk, 6) = ""
                                    Linii(vyk, 7) = ""
                                    Linii(vyk, 8) = ""
                                    Linii(vyk, 9) = ""
                                    Linii(vyk, 10) = massiv_LINII(h)


                                End If

                                'Второе определение с выноскиности
                                Dim vol As String = ""
                                ' The base grid in Первоначальная_База gives a second source of
                                ' categories. Column 22 of the matched row is a string of digits,
                                ' each naming a category.
                                Try
                                    ' Only the first base row whose column 1 equals this row's
                                    ' column 10, and whose column 11 equals its column 8, is used.
                                    ' Column 22 is read only when that grid has more than 23
                                    ' columns. Otherwise vol stays empty and only VOLTAG assigns
                                    ' categories.
                                    For a2 = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        If Первоначальная_База.DataGridView3.Item(1, a2).Value = DataGridView10.Item(10, i).Value And
                                            Первоначальная_База.DataGridView3.Item(11, a2).Value = DataGridView10.Item(8, i).Value Then
                                            If Первоначальная_База.DataGridView3.Columns.Count > 23 Then
                                                If Первоначальная_База.DataGridView3.Item(22, a2).Value IsNot DBNull.Value Then
                                                    vol = Первоначальная_База.DataGridView3.Item(22, a2).Value
                                                End If
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                ' Maps each digit in vol to a Linii column: 1→6, 2→8, 3→0, 4→4,
                                ' 8→5, 5→1, 6→2, 7→3. Contains looks anywhere in the string, so
                                ' vol "13" files the support under columns 6 and 0. Each hit
                                ' appends the support number from column 3, separated by "; ".
                                If vol <> "" Then
                                    If vol.Contains("1") Then
                                        If Linii(vyk, 6) = "" Then
                                            Linii(vyk, 6) = DataGridView10.Item(3, i).Value

                                        Else
                                            Linii(vyk, 6) = Linii(vyk, 6) + "; " + DataGridView10.Item(3, i).Value
                                        End If
                                    End If

                                    If vol.Contains("2") Then
                                        If Linii(vyk, 8) = "" Then
                                            Linii(vyk, 8) = DataGridView10.Item(3, i).Value

                                        Else
                                            Linii(vyk, 8) = Linii(vyk, 8) + "; " + DataGridView10.Item(3, i).Value
                                        End If
                                    End If

                                    ' Digit 3 is the only source for column 0, because the VOLTAG
                                    ' tags below never write it.
                                    If vol.Contains("3") Then
                                        If Linii(vyk, 0) = "" Then
                                            Linii(vyk, 0) = DataGridView10.Item(3, i).Value

                                        Else
                                            Linii(vyk, 0) = Linii(vyk, 0) + "; " + DataGridView10.Item(3, i).Value
                                        End If
                                    End If
                                    If vol.Contains("4") Then
                                        If Linii(vyk, 4) = "" Then
                                            Linii(vyk, 4) = DataGridView10.Item(3, i).Value

                                        Else
                                            Linii(vyk, 4) = Linii(vyk, 4) + "; " + DataGridView10.Item(3, i).Value
                                        End If
                                    End If
                                    If vol.Contains("8") Then
                                        If Linii(vyk, 5) = "" Then
                                            Linii(vyk, 5) = DataGridView10.Item(3, i).Value

                                        Else
                                            Linii(vyk, 5) = Linii(vyk, 5) + "; " + DataGridView10.Item(3, i).Value
                                        End If
                                    End If
                                    If vol.Contains("5") Then
                                        If Linii(vyk, 1) = "" Then
                                            Linii(vyk, 1) = DataGridView10.Item(3, i).Value

                                        Else
                                            Linii(vyk, 1) = Linii(vyk, 1) + "; " + DataGridView10.Item(3, i).Value
                                        End If
                                    End If

                                    If vol.Contains("6") Then
                                        If Linii(vyk, 2) = "" Then
                                            Linii(vyk, 2) = DataGridView10.Item(3, i).Value

                                        Else
                                            Linii(vyk, 2) = Linii(vyk, 2) + "; " + DataGridView10.Item(3, i).Value
                                        End If
                                    End If
                                    If vol.Contains("7") Then
                                        If Linii(vyk, 3) = "" Then
                                            Linii(vyk, 3) = DataGridView10.Item(3, i).Value


                                        Else
                                            Linii(vyk, 3) = Linii(vyk, 3) + "; " + DataGridView10.Item(3, i).Value
                                        End If
                                    End If


                                End If
                                ' Here a tag k] writes to Linii column k for k = 1..8, unlike the
                                ' digit mapping above. For example, VOLTAG "1]a^6]b" appends the
                                ' support to columns 1 and 6. The two sources append
                                ' independently, so a support that both match for the same column
                                ' is listed there twice and counted twice in the table.
                                If VOLTAG <> "0" And VOLTAG <> "" Then
                                    Dim napr() As String = VOLTAG.Split("^")
                                    For ii = 0 To napr.Length - 1
                                        If napr(ii).StartsWith("1]") Then
                                            If Linii(vyk, 1) = "" Then
                                                Linii(vyk, 1) = DataGridView10.Item(3, i).Value
                                            Else
                                                Linii(vyk, 1) = Linii(vyk, 1) + "; " + DataGridView10.Item(3, i).Value
                                            End If

                                        End If
                                        If napr(ii).StartsWith("2]") Then
                                            If Linii(vyk, 2) = "" Then
                                                Linii(vyk, 2) = DataGridView10.Item(3, i).Value
                                            Else
                                                Linii(vyk, 2) = Linii(vyk, 2) + "; " + DataGridView10.Item(3, i).Value
                                            End If

                                        End If

                                        If napr(ii).StartsWith("3]") Then
                                            If Linii(vyk, 3) = "" Then
                                                Linii(vyk, 3) = DataGridView10.Item(3, i).Value
                                            Else
                                                Linii(vyk, 3) = Linii(vyk, 3) + "; " + DataGridView10.Item(3, i).Value
                                            End If

                                        End If

                                        If napr(ii).StartsWith("4]") Then
                                            If Linii(vyk, 4) = "" Then
                                                Linii(vyk, 4) = DataGridView10.Item(3, i).Value
                                            Else
                                                Linii(vyk, 4) = Linii(vyk, 4) + "; " + DataGridView10.Item(3, i).Value
                                            End If

                                        End If

                                        If napr(ii).StartsWith("5]") Then
                                            If Linii(vyk, 5) = "" Then
                                                Linii(vyk, 5) = DataGridView10.Item(3, i).Value
                                            Else
                                                Linii(vyk, 5) = Linii(vyk, 5) + "; " + DataGridView10.Item(3, i).Value
                                            End If

                                        End If

                                        If napr(ii).StartsWith("6]") Then
                                            If Linii(vyk, 6) = "" Then
                                                Linii(vyk, 6) = DataGridView10.Item(3, i).Value
                                            Else
                                                Linii(vyk, 6) = Linii(vyk, 6) + "; " + DataGridView10.Item(3, i).Value
                                            End If

                                        End If
                                        If napr(ii).StartsWith("7]") Then
                                            If Linii(vyk, 7) = "" Then
                                                Linii(vyk, 7) = DataGridView10.Item(3, i).Value
                                            Else
                                                Linii(vyk, 7) = Linii(vyk, 7) + "; " + DataGridView10.Item(3, i).Value
                                            End If

                                        End If

                                        If napr(ii).StartsWith("8]") Then
                                            If Linii(vyk, 8) = "" Then
                                                Linii(vyk, 8) = DataGridView10.Item(3, i).Value
                                            Else
                                                Linii(vyk, 8) = Linii(vyk, 8) + "; " + DataGridView10.Item(3, i).Value
                                            End If
                                        End If
                                    Next
                                End If
                                ' Marks that this line now has its Linii row, so later accepted
                                ' rows only append.
                                oten = 1
                            End If
                        Next i
                    End If

                    ' This message appears when the line has no accepted row, either because none
                    ' was loaded or because all were filtered out. The pass then ends at label 100
                    ' and Nomer_linii keeps its earlier value.
                    If oten = 0 Then MsgBox("НЕ обнаружена линия: " + massiv_LINII(h), MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : GoTo 100

                    Nomer_linii = 1
100:
                    ' Every pass reaches label 100, whether the line was found or not. The grid is
                    ' cleared so the next line starts empty, and the progress bar is pushed to its
                    ' maximum.
                    DataGridView10.RowCount = 0
                    For s = 0 To 200
                        Form4.ProgressBar1.PerformStep()
                    Next
                    Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum
                Next

                Try

                    ' The dialog's result is ignored. Whether to go on is read afterwards from
                    ' Form1.MOZHNO, and "0" ends the run without opening Word.
                    Dim Ведомость_оборудования_ As New Ведомость_оборудования()
                    If Ведомость_оборудования_.ShowDialog() = DialogResult.OK Then
                    End If

                    If Form1.MOZHNO = "0" Then GoTo 200
                Catch ex As Exception

                End Try
                ' Declared before the Try so the Catch below can make Word visible again after a
                ' failure.
                Dim wordTable1 As Object = New Object
                Try
                    ' Word is used only when at least one line produced a Linii row.
                    If vyk > 0 And Nomer_linii = 1 Then
                        Dim wordBookmark1, wdDoc1 As Object
                        wordBookmark1 = New Object
                        wdDoc1 = New Object
                        Dim word_ = 0
                        Try

                            ' The template is looked for first in the folder Form1.put, then under
                            ' Файлы next to the program. If neither file exists, the run ends with
                            ' a message.
                            If File.Exists(Form1.put + "Ведомость оборудования.docx") Then
                                Try
                                    ' GetObject attaches to a running Word, and a new one is
                                    ' created only when none is running. word_ = 1 records that
                                    ' case, so the cancel path quits only a Word this run started.
                                    wordTable1 = GetObject(, "Word.Application")
                                Catch ex As Exception
                                    wordTable1 = CreateObject("Word.Application")
                                    word_ = 1
                                End Try


                                wdDoc1 = wordTable1.Documents.Open(Form1.put + "Ведомость оборудования.docx")
                            Else
                                If File.Exists(Application.StartupPath + "\Файлы\Ведомость оборудования.docx") Then
                                    Try
                                        wordTable1 = GetObject(, "Word.Application")
                                    Catch ex As Exception
                                        wordTable1 = CreateObject("Word.Application")
                                        word_ = 1

                                    End Try

                                    wdDoc1 = wordTable1.Documents.Open(Application.StartupPath + "\Файлы\Ведомость оборудования.docx")
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo 200
                                End If

                            End If

                        Catch ex As Exception
                            ' Any failure while getting Word or opening the template ends the run
                            ' here, before Form4 is closed at this step.
                            MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")

                            GoTo 200
                        End Try
                        For i = 0 To 200
                            Form4.ProgressBar1.PerformStep()
                        Next
                        Try
                            ' Form4 is closed before the save dialog opens. Errors from Close are
                            ' ignored.
                            Form4.Close()
                        Catch ex As Exception

                        End Try
                        ' Word stays hidden while the table is filled and is shown after saving,
                        ' on cancel, or when filling or saving fails.
                        wordTable1.Visible = False

                        ' The save dialog suggests the document title as the file name and lists
                        ' .docx first.
                        SaveFileDialog1.FileName = "Ведомость оборудования"

                        SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"

                        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                            ' Row 1 of the first table is taken as the header, so writing starts
                            ' at row 2. Rows already in the template are reused first. A row is
                            ' appended only when LL runs past the current row count, so exactly
                            ' one row is added for each written line beyond that.
                            Dim LL As Integer = 2
                            wordBookmark1 = wdDoc1.Tables(1)
                            Dim csd = 0
                            Dim plus = 0
                            ' Each Linii row produces one heading row with the line name, then one
                            ' row for each enabled, non-empty category. plus numbers the category
                            ' rows from 1 within each line, and since Linii column 9 is always
                            ' empty here, cell 1 shows just that number. The category in Linii
                            ' column 0 is written first and uses setting row 9; columns 1–8 follow
                            ' with setting rows 1–8.
                            For i = 1 To vyk
                                If LL > wordBookmark1.Rows.Count Then wordBookmark1.Rows.Add()
                                wordBookmark1.Cell(LL, 1).Range.Text = Linii(i, 9)
                                wordBookmark1.Cell(LL, 2).Range.Text = Linii(i, 10)
                                LL += 1
                                plus = 1
                                If Linii(i, 0) <> "" And Form1.VEDOBORUD(9, 0) = "1" Then
                                    If LL > wordBookmark1.Rows.Count Then wordBookmark1.Rows.Add()
                                    wordBookmark1.Cell(LL, 1).Range.Text = Linii(i, 9) & plus
                                    wordBookmark1.Cell(LL, 2).Range.Text = Form1.VEDOBORUD(9, 1)
                                    wordBookmark1.Cell(LL, 3).Range.Text = Linii(i, 0)
                                    Dim GG = Linii(i, 0).Split(";")
                                    ' Cell 4 is the number of entries: "5; 7; 9" splits on ";"
                                    ' into 3 parts, so it shows 3 supports.
                                    wordBookmark1.Cell(LL, 4).Range.Text = GG.Length
                                    plus += 1
                                    LL += 1
                                End If


                                If Linii(i, 1) <> "" And Form1.VEDOBORUD(1, 0) = "1" Then
                                    If LL > wordBookmark1.Rows.Count Then wordBookmark1.Rows.Add()
                                    wordBookmark1.Cell(LL, 1).Range.Text = Linii(i, 9) & plus
                                    wordBookmark1.Cell(LL, 2).Range.Text = Form1.VEDOBORUD(1, 1)
                                    wordBookmark1.Cell(LL, 3).Range.Text = Linii(i, 1)
                                    Dim GG = Linii(i, 1).Split(";")
                                    wordBookmark1.Cell(LL, 4).Range.Text = GG.Length
                                    plus += 1
                                    LL += 1
                                End If

                                If Linii(i, 2) <> "" And Form1.VEDOBORUD(2, 0) = "1" Then
                                    If LL > wordBookmark1.Rows.Count Then wordBookmark1.Rows.Add()
                                    wordBookmark1.Cell(LL, 1).Range.Text = Linii(i, 9) & plus
                                    wordBookmark1.Cell(LL, 2).Range.Text = Form1.VEDOBORUD(2, 1)
                                    wordBookmark1.Cell(LL, 3).Range.Text = Linii(i, 2)
                                    Dim GG = Linii(i, 2).Split(";")
                                    wordBookmark1.Cell(LL, 4).Range.Text = GG.Length

                                    plus += 1
                                    LL += 1
                                End If
                                If Linii(i, 3) <> "" And Form1.VEDOBORUD(3, 0) = "1" Then
                                    If LL > wordBookmark1.Rows.Count Then wordBookmark1.Rows.Add()
                                    wordBookmark1.Cell(LL, 1).Range.Text = Linii(i, 9) & plus
                                    wordBookmark1.Cell(LL, 2).Range.Text = Form1.VEDOBORUD(3, 1)
                                    wordBookmark1.Cell(LL, 3).Range.Text = Linii(i, 3)
                                    Dim GG = Linii(i, 3).Split(";")
                                    wordBookmark1.Cell(LL, 4).Range.Text = GG.Length

                                    plus += 1
                                    LL += 1
                                End If

                                If Linii(i, 4) <> "" And Form1.VEDOBORUD(4, 0) = "1" Then
                                    If LL > wordBookmark1.Rows.Count Then wordBookmark1.Rows.Add()
                                    wordBookmark1.Cell(LL, 1).Range.Text = Linii(i, 9) & plus
                                    wordBookmark1.Cell(LL, 2).Range.Text = Form1.VEDOBORUD(4, 1)
                                    wordBookmark1.Cell(LL, 3).Range.Text = Linii(i, 4)
                                    Dim GG = Linii(i, 4).Split(";")
                                    wordBookmark1.Cell(LL, 4).Range.Text = GG.Length

                                    plus += 1
                                    LL += 1
                                End If
                                If Linii(i, 5) <> "" And Form1.VEDOBORUD(5, 0) = "1" Then
                                    If LL > wordBookmark1.Rows.Count Then wordBookmark1.Rows.Add()
                                    wordBookmark1.Cell(LL, 1).Range.Text = Linii(i, 9) & plus
                                    wordBookmark1.Cell(LL, 2).Range.Text = Form1.VEDOBORUD(5, 1)
                                    wordBookmark1.Cell(LL, 3).Range.Text = Linii(i, 5)
                                    Dim GG = Linii(i, 5).Split(";")
                                    wordBookmark1.Cell(LL, 4).Range.Text = GG.Length

                                    plus += 1
                                    LL += 1
                                End If
                                If Linii(i, 6) <> "" And Form1.VEDOBORUD(6, 0) = "1" Then
                                    If LL > wordBookmark1.Rows.Count Then wordBookmark1.Rows.Add()
                                    wordBookmark1.Cell(LL, 1).Range.Text = Linii(i, 9) & plus
                                    wordBookmark1.Cell(LL, 2).Range.Text = Form1.VEDOBORUD(6, 1)
                                    wordBookmark1.Cell(LL, 3).Range.Text = Linii(i, 6)
                                    Dim GG = Linii(i, 6).Split(";")
                                    wordBookmark1.Cell(LL, 4).Range.Text = GG.Length

                                    plus += 1
                                    LL += 1
                                End If
                                If Linii(i, 7) <> "" And Form1.VEDOBORUD(7, 0) = "1" Then
                                    If LL > wordBookmark1.Rows.Count Then wordBookmark1.Rows.Add()
                                    wordBookmark1.Cell(LL, 1).Range.Text = Linii(i, 9) & plus
                                    wordBookmark1.Cell(LL, 2).Range.Text = Form1.VEDOBORUD(7, 1)
                                    wordBookmark1.Cell(LL, 3).Range.Text = Linii(i, 7)
                                    Dim GG = Linii(i, 7).Split(";")
                                    wordBookmark1.Cell(LL, 4).Range.Text = GG.Length
                                    plus += 1
                                    LL += 1
                                End If
                                If Linii(i, 8) <> "" And Form1.VEDOBORUD(8, 0) = "1" Then
                                    If LL > wordBookmark1.Rows.Count Then wordBookmark1.Rows.Add()
                                    wordBookmark1.Cell(LL, 1).Range.Text = Linii(i, 9) & plus
                                    wordBookmark1.Cell(LL, 2).Range.Text = Form1.VEDOBORUD(8, 1)
                                    wordBookmark1.Cell(LL, 3).Range.Text = Linii(i, 8)
                                    Dim GG = Linii(i, 8).Split(";")
                                    wordBookmark1.Cell(LL, 4).Range.Text = GG.Length
                                    plus += 1
                                    LL += 1
                                End If
                            Next
                            Try
                                ' Fills the document's title block. An error there is ignored, so
                                ' saving still happens.
                                Form1.SHTAMPZapoln(wdDoc1, 1)
                            Catch ex As Exception
                            End Try

                            ' SaveAs writes to the chosen path, so the template file stays
                            ' unchanged unless that same path was chosen.
                            wdDoc1.SaveAs(SaveFileDialog1.FileName)
                            wdDoc1.Activate()

                            wordTable1.Visible = True

                            MsgBox("Ведомость оборудования СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                        Else

                            ' On cancel the document is closed and Word is shown again. Word is
                            ' quit only if this run started it.
                            wdDoc1.Close()
                            wordTable1.Visible = True
                            If word_ = 1 Then
                                wordTable1.Quit()
                            End If

                        End If

                    End If

                Catch ex As Exception
                    ' For errors while filling or saving, Word is made visible again and the
                    ' message shows the error text.
                    wordTable1.Visible = True
                    MsgBox("Не удалось СОХРАНИТЬ ведомость: " + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
            Catch ex As Exception

            End Try
200:
        Catch ex As Exception

        End Try

        Try
            ' This is reached on every path except the early FunCAD exit. Errors are ignored here,
            ' since Form4 may already have been closed before the save dialog.
            Form4.Close()
        Catch ex As Exception

        End Try


    End Sub
#End Region

End Class
