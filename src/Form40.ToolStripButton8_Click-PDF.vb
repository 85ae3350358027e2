' Lists the sheets of the project folder in Form10.put and prints the chosen sheets to PDF.
' ZAPOLNIT fills the grid and the shared massiv array row for row, so grid row i and massiv(i, …)
' describe the same sheet, and massiv(i, 11) holds that sheet's file path. The print and stamp
' handlers index massiv by grid row and depend on this match. Context-menu handlers write printer,
' signature and monochrome choices into the checked rows. ToolStripButton7 reads those cells,
' groups consecutive rows of one file, calls PDF once per "DWG To PDF" group and can merge the
' results, while ToolStripButton9 opens a stamp form for the current row.
Partial Public Class Form40
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click

    End Sub

    ''' <summary>
    ''' Marks every checked row for printing through "DWG To PDF", writing the print mark both by
    ''' column name and into column 15, which ToolStripButton7 later checks and resets.
    ''' </summary>
    Private Sub DWGToPDFToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles DWGToPDFToolStripMenuItem2.Click
        Try
            ' Clearing the current cell ends any cell edit, so a checkbox that was just clicked is
            ' committed before the CHECK values are read.
            DataGridView1.CurrentCell = Nothing
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.Cells("CHECK").Value = True Then
                    row.Cells("Принтер").Value = "DWG To PDF" 'изменяем значение ячейки ПРИНТЕР
                    row.Cells("СтолбецПечать").Value = "Печать" 'изменяем значение ячейки ПЕЧАТЬ
                    DataGridView1.Rows(row.Index).Cells(15).Value = "Печать"
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the signature choice of checked rows to "С подписями"; ToolStripButton7 turns any value
    ''' other than "Без подписей" into только_лаер1 = 1.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        Try
            DataGridView1.CurrentCell = Nothing
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.Cells("CHECK").Value = True Then
                    row.Cells("Подпись").Value = "С подписями"
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets "Без подписей", the only value that makes ToolStripButton7 pass только_лаер1 = 0, so
    ''' PDF turns the ОКЛ_Подписи layer off.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        Try
            DataGridView1.CurrentCell = Nothing
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.Cells("CHECK").Value = True Then
                    row.Cells("Подпись").Value = "Без подписей"
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears printer, print mark and monochrome for checked rows; an empty print column takes the
    ''' row out of CheckCount in ToolStripButton7.
    ''' </summary>
    Private Sub ПУСТОToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ПУСТОToolStripMenuItem.Click
        Try
            DataGridView1.CurrentCell = Nothing
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.Cells("CHECK").Value = True Then
                    row.Cells("Принтер").Value = "" 'изменяем значение ячейки Принтер
                    row.Cells("СтолбецПечать").Value = "" 'изменяем значение ячейки ПЕЧАТЬ
                    row.Cells("Монохром").Value = "" 'изменяем значение ячейки Монохром
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' "monochrome" is the only Монохром value that becomes Monohrom = 1, which selects
    ''' monochrome.ctb in PDF.
    ''' </summary>
    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        Try
            DataGridView1.CurrentCell = Nothing
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.Cells("CHECK").Value = True Then
                    row.Cells("Монохром").Value = "monochrome"
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' "Нет" maps to Monohrom = 2, which PDF treats the same as 0 and plots with the layout's own
    ''' style sheet.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        Try
            DataGridView1.CurrentCell = Nothing
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.Cells("CHECK").Value = True Then
                    row.Cells("Монохром").Value = "Нет"
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Dim CheckCount As Integer = 0
        Dim AllCount As Integer = 0
        Dim row As DataGridViewRow
        Dim путь_сохранения As String = ""
        Dim только_лаер1 As Integer = 1
        Dim num_str_yh0 = Nothing
        Dim up_last = 0
        ' Collects the path of every PDF that PDF writes, at most 1001 entries; num_str_Sborki
        ' counts the filled slots.
        Dim file_Mass_Sborki(0 To 1000) As String
        Dim string_list As String = ""
        Dim num_str_Sborki As Integer = 0
        ' Ordinal of the current row among consecutive rows that share one file, starting at 1; it
        ' gives the page or frame number sent to PDF.
        Dim Page_number As Integer = 1
        Dim text As String = ""
        Dim caption As String = ""
        Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Dim responses As MsgBoxResult
        Dim Monohrom As Integer = 0

        ' An empty grid only shows an error; the progress bar is still hidden at the end.
        If DataGridView1.RowCount = 0 Then
            Dim tcapt As String = "Ошибка" ' Текст заголовка 
            Dim text1 As String = "Список листов ПУСТ!!!" ' Текст окна 
            MsgBox(text1, MsgBoxStyle.SystemModal Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Critical, tcapt)
        Else
            Try
                'снимаем последнее выделение
                DataGridView1.CurrentCell = Nothing
            Catch ex As Exception

            End Try

            'Получаем количество отмеченных чек-боксов (количество файлов) и количество выбранных принтеров
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                ' The first pass only counts: AllCount is the number of checked rows, and
                ' CheckCount is how many of them have a non-empty print mark.
                row = DataGridView1.Rows(i)
                If row.Cells("CHECK").Value = True Then
                    AllCount = AllCount + 1 'счетчик количества отмеченных файлов
                    ' The Nothing test comes first because calling ToString on an empty cell value
                    ' would throw.
                    If row.Cells("СтолбецПечать").Value <> Nothing Then
                        If row.Cells("СтолбецПечать").Value.ToString <> "" Then
                            CheckCount = CheckCount + 1 'счетчик количества отмеченных принтеров
                        End If
                    End If
                End If
            Next
            If AllCount = 0 Then
                Dim tcapt As String = "Сообщение" ' Текст заголовка 
                Dim text1 As String = "Выбери файлы для печати" ' Текст окна 
                MsgBox(text1, MsgBoxStyle.SystemModal Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Information, tcapt)
            Else
                If CheckCount = 0 Then
                    Dim tcapt As String = "Сообщение" ' Текст заголовка 
                    Dim text1 As String = "Выбери плоттеры/принтеры для печати" ' Текст окна 
                    MsgBox(text1, MsgBoxStyle.SystemModal Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Information, tcapt)
                Else
                    ' Printing still goes ahead when some checked rows have no printer, but only
                    ' rows whose printer is "DWG To PDF" are output.
                    If AllCount <> CheckCount Then
                        text = "Принтеры/плоттеры выбраны не на всех листах!!!" & vbLf & "Вы уверены, что хотитете распечатать выбранные листы?" ' Текст окна 
                    Else
                        text = "Вы уверены, что хотитете распечатать выбранные листы?" ' Текст окна 
                    End If

                    caption = "Сообщение" ' Текст заголовка 
                    ' Only Yes starts printing; No or Cancel fall through to hiding the progress
                    ' bar.
                    responses = MsgBox(text, buttons + MsgBoxStyle.Question + TopMostMsg, caption)

                    If responses = MsgBoxResult.Yes Then

                        Try
                            'Поготавливаем ProgressBar
                            DataGridView1.ClearSelection() 'снимаем выделение
                            DataGridView1.CurrentCell = Nothing
                            ' Update and Refresh repaint the cleared selection before the long
                            ' print loop blocks the UI thread.
                            DataGridView1.Update()
                            DataGridView1.Refresh()
                            ToolStripProgressBar2.Visible = True
                            ToolStripProgressBar2.Minimum = 0
                            ' The bar's range is the number of checked rows, and it is stepped
                            ' once for each group sent to PDF.
                            ToolStripProgressBar2.Maximum = AllCount
                            ToolStripProgressBar2.Value() = 0
                            ToolStripProgressBar2.Step() = 1

                            ' The While loop below advances i, so one pass of this For loop can
                            ' use up several rows of the same file, and the For continues after
                            ' the last of them.
                            For i As Integer = 0 To DataGridView1.Rows.Count - 1 'Перебираем строки(файлы) в PDF_DWG 
                                row = DataGridView1.Rows(i)
                                string_list = ""
                                If row.Cells("CHECK").Value = True Then 'Получаем строки где чек-бокс  = TRUE 
                                    If row.Cells("Принтер").Value = "DWG To PDF" Then

                                        ToolStripProgressBar2.PerformStep() 'Прогресс бар

                                        ' While a row is processed, its column 15 reads "ОК" on
                                        ' red, and making it the current cell scrolls it into
                                        ' view; the pass after the loop puts these back.
                                        If DataGridView1.Rows(i).Cells(15).Value = "Печать" Then
                                            DataGridView1.Rows(i).Cells(15).Value = "ОК"
                                            DataGridView1.Rows(i).Cells(15).Style.BackColor = Color.Red
                                            DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(15)

                                        End If

                                        ' Only the first checked row of a group sets the
                                        ' signature, monochrome and printer choice, because the
                                        ' rows taken in by the While loop below are not read for
                                        ' these.
                                        If row.Cells("Подпись").Value = "Без подписей" Then
                                            только_лаер1 = 0
                                        Else
                                            только_лаер1 = 1
                                        End If

                                        'Монохром!!!!!!!!!!
                                        Monohrom = 0
                                        If row.Cells("Монохром").Value = "monochrome" Then
                                            Monohrom = 1
                                        End If
                                        If row.Cells("Монохром").Value = "Нет" Then
                                            Monohrom = 2
                                        End If

                                        ' Example: rows 0 to 2 share file A and rows 0 and 2 are
                                        ' checked. string_list starts as "1". The While moves to
                                        ' row 1 (page 2, unchecked, skipped) and then to row 2
                                        ' (page 3, checked), giving "1#3". It stops because row 3
                                        ' has another file.
                                        string_list = Page_number
                                        ' Takes in every following row with the same file, adding
                                        ' the ordinal of each checked one, so the whole file is
                                        ' sent to PDF in one call.
                                        While massiv(i, 11) = massiv(i + 1, 11)
                                            i = i + 1
                                            Page_number = Page_number + 1
                                            row = DataGridView1.Rows(i)
                                            If row.Cells("CHECK").Value = True Then
                                                string_list = string_list & "#" & Page_number
                                            End If
                                        End While
                                        'виклик процедури 
                                        PDF(Form10.put, massiv(row.Index, 11), путь_сохранения, только_лаер1, num_str_yh0, up_last, file_Mass_Sborki, string_list, num_str_Sborki, Monohrom)

                                    End If
                                End If
                                ' Keeps Page_number counting through rows that were not printed.
                                ' The ordinal goes up while the next row has the same file and
                                ' resets to 1 at a file change.
                                If massiv(i, 11) = massiv(i + 1, 11) Then
                                    Page_number = Page_number + 1
                                Else
                                    Page_number = 1
                                End If
                            Next

                            DataGridView1.CurrentCell = Nothing 'снимаем последнее выделение

                            ' Every row marked during printing gets its "Печать" value and white
                            ' background back, leaving the grid ready for another run.
                            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                                If DataGridView1.Rows(i).Cells(15).Value = "ОК" Or DataGridView1.Rows(i).Cells(15).Style.BackColor = Color.Red Then
                                    DataGridView1.Rows(i).Cells(15).Value = "Печать"
                                    DataGridView1.Rows(i).Cells(15).Style.BackColor = Color.White
                                End If
                            Next
                        Catch ex As Exception
                            ' On any error the message is shown and the handler exits, so no merge
                            ' prompt or folder message appears, and column 15 marks set so far
                            ' stay red.
                            MsgBox(ex.Message, MsgBoxStyle.SystemModal Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Critical, "Ошибка")
                            ToolStripProgressBar2.Visible = False
                            ToolStripProgressBar2.Value = 0
                            Exit Sub
                        End Try

                        Dim responses_1 As MsgBoxResult 'Сшивать?
                        Dim buttons_1 As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim text_1 As String = ""

                        'sborka
                        text_1 = "СКЛЕИТЬ листы в файл Сборки?"

                        ' Shrinks the array to the files actually written; with num_str_Sborki = 0
                        ' it becomes an empty array.
                        ReDim Preserve file_Mass_Sborki(num_str_Sborki - 1) 'уменьшаем массив под количество файлов

                        ' Merging is offered only when at least two PDFs were produced, for
                        ' example two frames of one drawing.
                        If file_Mass_Sborki.Length > 1 Then

                            responses_1 = MsgBox(text_1, buttons_1 + MsgBoxStyle.Question + TopMostMsg, caption)
                            If responses_1 = MsgBoxResult.Yes Then
                                Try
                                    ' The merged file goes into the same output folder that the
                                    ' first PDF call created.
                                    Dim output As String = путь_сохранения & "\!Сборка.pdf"
                                    ' These literal strings are passed unchanged as the last five
                                    ' arguments of MergePdfFiles.
                                    Dim set_page As String = "1"
                                    Dim index_page_new As String = "2"
                                    Dim analiz_size_A4_A3 As String = "3"
                                    Dim profile As String = "4"
                                    Dim setupNorm As String = "5"

                                    Исполнительная_печать.MergePdfFiles(file_Mass_Sborki, output, set_page, index_page_new, analiz_size_A4_A3, profile, setupNorm)

                                Catch ex As Exception

                                End Try
                            End If
                        End If
                        ' Shown after every confirmed run that reaches this point, whether or not
                        ' the merge was accepted.
                        Dim tcapt As String = "Сообщение"
                        Dim text1 As String = "Полученные файлы см. в папке:" + vbLf + путь_сохранения
                        MsgBox(text1, MsgBoxStyle.SystemModal Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Information, tcapt)
                    End If
                End If
            End If
        End If
        ' Reached on every path except the error exit above, which hides the bar itself.
        ToolStripProgressBar2.Visible = False
        ToolStripProgressBar2.Value = 0
    End Sub

    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        If DataGridView1.RowCount = 0 Then
            Dim tcapt As String = "Ошибка" ' Текст заголовка 
            Dim text As String = "Список листов ПУСТ!!!" ' Текст окна 
            MsgBox(text, MsgBoxStyle.SystemModal Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Critical, tcapt)
            Exit Sub
        End If

        Try
            ' Closing any open stamp form first means at most one of Form50, Form60 and Form70
            ' stays open.
            Form50.Close()
            Form60.Close()
            Form70.Close()
        Catch ex As Exception

        End Try

        Try
            ' massiv(row, 15) holds the stamp fields separated by "#". A missing value makes
            ' Contains throw, which is handled in the Catch below.
            If massiv(DataGridView1.CurrentCell.RowIndex, 15).Contains("#") Then
                Dim sp As String() = massiv(DataGridView1.CurrentCell.RowIndex, 15).Split("#")
                ' The number of "#"-separated fields picks the form: 18 fields open Form50, 15
                ' open Form60, and 2 open Form70; any other count opens nothing.
                If sp.Length = 18 Then
                    ' The title shows massiv columns 5 and 4 when both are filled, otherwise
                    ' whichever one is filled; when both are empty, the form keeps its previous
                    ' title.
                    If massiv(DataGridView1.CurrentCell.RowIndex, 5) <> "" And massiv(DataGridView1.CurrentCell.RowIndex, 4) <> "" Then
                        Form50.Text = "Штамп                                                                                                                                                                 " & massiv(DataGridView1.CurrentCell.RowIndex, 5) & "   стр.[" & massiv(DataGridView1.CurrentCell.RowIndex, 4) & "]"
                    Else
                        If massiv(DataGridView1.CurrentCell.RowIndex, 5) <> "" Then
                            Form50.Text = "Штамп                                                                                                                                                                         " & massiv(DataGridView1.CurrentCell.RowIndex, 5)
                        End If
                        If massiv(DataGridView1.CurrentCell.RowIndex, 4) <> "" Then
                            Form50.Text = "Штамп                                                                                                                                                                                   стр.[" & massiv(DataGridView1.CurrentCell.RowIndex, 4) & "]"
                        End If
                    End If
                    Form50.Show(Me)
                End If
                If sp.Length = 15 Then
                    ' Form60 always shows column 4 in its title, even when that column is empty.
                    Form60.Text = "Штамп                                                                                                                                                                                         стр.[" & massiv(DataGridView1.CurrentCell.RowIndex, 4) & "]"
                    Form60.Show(Me)
                End If
                If sp.Length = 2 Then
                    If massiv(DataGridView1.CurrentCell.RowIndex, 5) <> "" And massiv(DataGridView1.CurrentCell.RowIndex, 4) <> "" Then
                        Form70.Text = "Штамп                                                                                                                                                                 " & massiv(DataGridView1.CurrentCell.RowIndex, 5) & "   стр.[" & massiv(DataGridView1.CurrentCell.RowIndex, 4) & "]"
                    Else
                        If massiv(DataGridView1.CurrentCell.RowIndex, 5) <> "" Then
                            Form70.Text = "Штамп                                                                                                                                                                         " & massiv(DataGridView1.CurrentCell.RowIndex, 5)
                        End If
                        If massiv(DataGridView1.CurrentCell.RowIndex, 4) <> "" Then
                            Form70.Text = "Штамп                                                                                                                                                                                   стр.[" & massiv(DataGridView1.CurrentCell.RowIndex, 4) & "]"
                        End If
                    End If
                    Form70.Show(Me)
                End If
            Else
                Dim tcapt As String = "Сообщение" ' Текст заголовка
                Dim text1 As String = "Штампа на данном листе нет!!!" ' Текст окна
                MsgBox(text1, MsgBoxStyle.SystemModal Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Information, tcapt)

            End If
        Catch ex As Exception
            ' If no cell is selected, CurrentCell is Nothing and reading RowIndex throws again, so
            ' the inner Catch asks for a sheet to be chosen.
            Try
                ' A selected row with no stamp data at all is reported as not being a template.
                If massiv(DataGridView1.CurrentCell.RowIndex, 15) = Nothing Then
                    Dim tcapt As String = "Ошибка" ' Текст заголовка
                    Dim text1 As String = "НЕ ШАБЛОН!!!" ' Текст окна
                    MsgBox(text1, MsgBoxStyle.SystemModal Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Critical, tcapt)
                Else
                    Dim tcapt As String = "Ошибка" ' Текст заголовка
                    Dim text1 As String = "Выбери ЛИСТ!!!" ' Текст окна
                    MsgBox(text1, MsgBoxStyle.SystemModal Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Critical, tcapt)
                End If
            Catch
                Dim tcapt As String = "Ошибка" ' Текст заголовка
                Dim text1 As String = "Выбери ЛИСТ!!!" ' Текст окна
                MsgBox(text1, MsgBoxStyle.SystemModal Or MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Critical, tcapt)
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Fills the list from Form10.put as soon as the form is loaded.
    ''' </summary>
    Private Sub Form40_Load(sender As Object, e As EventArgs) Handles Me.Load
        ZAPOLNIT()
    End Sub

    ''' <summary>
    ''' Правый щелчок по ячейке открывает меню ее столбца; таблица под Mono сама его не показывает.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        ' ColumnIndex is -1 for the row header, which has no column menu. Outside the Mono runtime
        ' the handler returns at once.
        If e.Button <> MouseButtons.Right Or e.ColumnIndex < 0 Or Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        If DataGridView1.Columns(e.ColumnIndex).ContextMenuStrip IsNot Nothing Then DataGridView1.Columns(e.ColumnIndex).ContextMenuStrip.Show(Cursor.Position)
    End Sub

    ''' <summary>
    ''' Rebuilds the list, picking up any change to the folder or to Form10.put.
    ''' </summary>
    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        ZAPOLNIT()
    End Sub

    ''' <summary>
    ''' Закрытие прячет окно, так что список листов и massiv остаются до следующего показа.
    ''' </summary>
    Private Sub Form40_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close by the user is cancelled; closing for any other reason still goes ahead.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Строит список листов по папке проекта Form10.put: строка на лист, massiv(i, 0..9) хранит
    ''' исходные Лист, НазваниеЛиста, Вид, НомерЛиста, НомерСтраницы, Приложение, Шифр, Титул, Том,
    ''' Стадия (столбцы таблицы 1 и 3..10), massiv(i, 11) - файл листа.
    ''' </summary>
    Public Sub ZAPOLNIT()
        DataGridView1.Rows.Clear()
        ' Drops every earlier sheet: massiv is recreated with 1001 rows of 21 empty columns, and
        ' kolvo goes back to 0 until Zapolnenie sets it.
        ReDim massiv(1000, 20)
        kolvo = 0
        ' Without a project folder the grid stays empty.
        If Form10.put = "" Or Form10.put = Nothing Then Exit Sub
        Dim DataArray(,) As Object = Nothing
        Dim DataArray1(200, 3, 1) As Object
        Dim sh As String = ""
        ' The loop below reads only the first kolvo rows of DataArray, using the count as
        ' Zapolnenie leaves it.
        Form10.Zapolnenie(Form10.put, DataArray, DataArray1, sh, ToolStripProgressBar2, kolvo)
        ToolStripLabel2.Text = Form10.put
        For i = 0 To kolvo - 1
            massiv(i, 0) = IO.Path.GetFileName(DataArray(i, 6))
            massiv(i, 1) = DataArray(i, 2)
            ' Sheet kind: a non-empty source column 5 makes an appendix, otherwise 1 in column 4
            ' makes a drawing, and anything else a document.
            If DataArray(i, 5) <> "" Then
                massiv(i, 2) = "Приложение"
            ElseIf DataArray(i, 4) = 1 Then
                massiv(i, 2) = "Чертеж"
            Else
                massiv(i, 2) = "Документ"
            End If
            ' Strips the "л." prefix, so "л.12" is stored as "12".
            massiv(i, 3) = DataArray(i, 0).ToString.Replace("л.", "")
            massiv(i, 4) = DataArray(i, 10)
            massiv(i, 5) = DataArray(i, 5)
            massiv(i, 6) = DataArray(i, 3)
            massiv(i, 7) = DataArray(i, 7)
            massiv(i, 8) = DataArray(i, 8)
            massiv(i, 9) = DataArray(i, 9)
            massiv(i, 11) = DataArray(i, 6)
            ' The grid columns follow this order with an unchecked box first; the file path in
            ' massiv(i, 11) is not shown in the grid but is used when printing.
            DataGridView1.Rows.Add(False, massiv(i, 0), massiv(i, 2), massiv(i, 1), massiv(i, 3), massiv(i, 4), massiv(i, 5), massiv(i, 6), massiv(i, 7), massiv(i, 8), massiv(i, 9))
        Next
    End Sub

    ''' <summary>
    ''' Выводит в PDF листы string_list ("1#3": порядковые номера листов файла) файла file в папку
    ''' путь_сохранения (при первом вызове - новая папка !PDF_время в put) и дописывает готовые файлы в
    ''' file_Mass_Sborki. PDF дает свои страницы, документ Word - весь документ, чертеж - окна рамок через
    ''' CAD ("DWG To PDF"; слой подписей выключен при только_лаер1 = 0, Monohrom = 1 - монохромно).
    ''' </summary>
    Private Sub PDF(put As String, file As String, ByRef путь_сохранения As String, только_лаер1 As Integer, num_str_yh0 As Object, up_last As Object, file_Mass_Sborki() As String, string_list As String, ByRef num_str_Sborki As Integer, Monohrom As Integer)
        ' Only the first call of a run creates the folder; the path is returned ByRef and reused.
        ' Colons from the clock text are replaced because they are not allowed in Windows folder
        ' names.
        If путь_сохранения = "" Then
            путь_сохранения = put + "\!PDF_" + My.Computer.Clock.LocalTime.ToString().Replace(":", "-")
            My.Computer.FileSystem.CreateDirectory(путь_сохранения)
        End If
        Dim name As String = IO.Path.GetFileNameWithoutExtension(file)
        ' "1#3" becomes {"1", "3"}, which is used as iTextSharp page numbers for PDF files and as
        ' frame ordinals for drawings.
        Dim pages() As String = string_list.Split("#")
        Dim target As String = путь_сохранения + "\" + name + ".pdf"
        Select Case IO.Path.GetExtension(file).ToLower()
            Case ".pdf"
                Dim reader As New iTextSharp.text.pdf.PdfReader(file)
                ' For "1#3", SelectPages("1,3") keeps only pages 1 and 3, and the stamper writes
                ' that reduced document to target.
                reader.SelectPages(String.Join(",", pages))
                Using fs As New IO.FileStream(target, IO.FileMode.Create)
                    Dim stamper As New iTextSharp.text.pdf.PdfStamper(reader, fs)
                    stamper.Close()
                End Using
                reader.Close()
            Case ".doc", ".docx"
                Dim wrd As Object = CreateObject("Word.Application")
                ' The file is opened read-only, and the whole document is exported whatever the
                ' page list says.
                Dim oDoc As Object = wrd.Documents.Open(file, , True)
                Try
                    ' 17 is Word's PDF export format constant.
                    oDoc.ExportAsFixedFormat(target, 17)
                Finally
                    ' Closing without saving and quitting Word in Finally ends the Word process
                    ' even when the export fails.
                    oDoc.Close(0)
                    wrd.Quit()
                End Try
            Case ".dwg"
                ' The drawing is opened through the ProgID in progIDstr, with True as the second
                ' argument of Documents.Open.
                Dim doc As Object = CreateObject(progIDstr).Documents.Open(file, True)
                Try
                    For i = 0 To doc.Layers.Count - 1
                        ' The signature layer is on only when только_лаер1 = 1; the drawing is
                        ' closed without saving, so this change is not kept.
                        If doc.Layers.Item(i).Name = "ОКЛ_Подписи" Then doc.Layers.Item(i).LayerOn = (только_лаер1 = 1)
                    Next
                    Dim n As Integer = 0
                    ' Layout 0 is skipped. n counts "Рамка" block references across the remaining
                    ' layouts in order, so with pages {"1", "3"} the first and third frames are
                    ' plotted.
                    For i = 1 To doc.Layouts.Count - 1
                        Dim lay As Object = doc.Layouts.Item(i)
                        For v = 0 To lay.Block.Count - 1
                            Dim it As Object = lay.Block.Item(v)
                            If it.ObjectName = "AcDbBlockReference" Then
                                If it.EffectiveName = "Рамка" Then
                                    n = n + 1
                                    If Array.IndexOf(pages, n.ToString) >= 0 Then
                                        Dim d As Object = it.getdynamicblockproperties
                                        Dim ins As Object = it.InsertionPoint
                                        ' The insertion point is taken as the lower-right corner,
                                        ' with dynamic properties 0 and 2 as width and height.
                                        ' Example: insertion (420, 0), width 420, height 297 gives
                                        ' the window (0, 0)–(420, 297).
                                        Dim p1() As Double = {ins(0) - d(0).value, ins(1)}
                                        Dim p2() As Double = {ins(0), ins(1) + d(2).value}
                                        doc.ActiveLayout = lay
                                        lay.ConfigName = "DWG To PDF"
                                        If Monohrom = 1 Then lay.StyleSheet = "monochrome.ctb"
                                        lay.SetWindowToPlot(p1, p2)
                                        lay.PlotType = 4
                                        ' Each frame gets its own file, named from the drawing
                                        ' name and the text of attribute 26, for example
                                        ' name_л.5.pdf.
                                        target = путь_сохранения + "\" + name + "_л." + it.GetAttributes()(26).TextString + ".pdf"
                                        doc.Plot.PlotToFile(target, "DWG To PDF")
                                        ' Each plotted frame is added to the merge list as soon as
                                        ' it is written.
                                        file_Mass_Sborki(num_str_Sborki) = target
                                        num_str_Sborki = num_str_Sborki + 1
                                    End If
                                End If
                            End If
                        Next
                    Next
                Finally
                    doc.Close(False)
                End Try
                ' Drawings have already added one entry per frame, so the single entry added below
                ' is skipped.
                Exit Sub
        End Select
        ' A PDF or Word source adds one entry per call, the file written to target.
        file_Mass_Sborki(num_str_Sborki) = target
        num_str_Sborki = num_str_Sborki + 1
    End Sub
End Class
