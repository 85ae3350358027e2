''' <summary>
''' A print dialog that turns the rows ticked in the DataGridView1 grid of Исполнительная into PDF
''' files. Button1_Click asks for confirmation, then calls PDF once per ticked row, in grid order.
''' Each call opens that row's Word document in a hidden Word instance, optionally renumbers its
''' pages, and exports it into one shared time-stamped folder. The folder path, the running page
''' number and the file counter are carried between calls through ByRef arguments. When CheckBox2 is
''' ticked, MergePdfFiles then joins the collected PDFs into one "!Сборка.pdf" in that folder.
''' </summary>
Public Class Исполнительная_печать
    Dim rng As New Random
    ''' <summary>
    ''' Added to the MsgBox style flags in Button1_Click; 4096 is the numeric value of
    ''' MsgBoxStyle.SystemModal, so the confirmation stays above other windows.
    ''' </summary>
    Const TopMostMsg As Integer = 4096
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try


            ' Any other value of the flag, or an exception, leaves the designer's background
            ' colour unchanged.
            If Первоначальная.STILLEPRPO = 1 Then
                Me.BackColor = Color.FromArgb(64, 64, 64)
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The number box is shown only while page renumbering is on; Button1_Click reads it only in
    ''' that case.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Try
            If CheckBox1.Checked Then
                TextBox1.Visible = True
            Else
                TextBox1.Visible = False

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Only digits and Backspace get through; any other typed key is marked handled and
        ' dropped, so the later CInt in Button1_Click gets digits or an empty box.
        If Not Char.IsDigit(e.KeyChar) Then
            If Not e.KeyChar = ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' put1, Nstr and sch are shared across calls: put1 is the output folder, made on the first
    ''' call and reused after. Nstr is the page number the next document starts at. sch is the next
    ''' free slot in pdfFiles. Errors only show a message box, and Word is always closed in the
    ''' Finally block.
    ''' </summary>
    Public Sub PDF(put As String, k As Object, ByRef put1 As String, ByRef pdfFiles() As String, ByRef nomerlista() As Integer, ByRef Nstr As Integer, ByRef sch As Integer)
        Dim objword = New Object()
        Dim objdoc = New Object()
        Dim iii As Integer = 0
        Dim name As String = ""
        Dim name1 As String = ""
        Dim n = 0
        Dim put2 As String = ""
        Dim temp As String = ""
        Try
            Try
                Try
                    objword = CreateObject("Word.Application")
                    objword.Visible = False
                    ' Column 1's Tag holds the source file path. The third argument opens it
                    ' read-only, so any changes made below stay in memory.
                    objdoc = objword.Documents.Open(Исполнительная.DataGridView1(1, k).Tag, , True)
                    If put1 = "" Then
                        ' Colons in the clock text are replaced because Windows paths cannot
                        ' contain them. Because put1 is ByRef, every later call sees a non-empty
                        ' value and skips this step.
                        put1 = put + "\!PDF_" + My.Computer.Clock.LocalTime.ToString.Replace(":", "-")
                        My.Computer.FileSystem.CreateDirectory(put1)
                    End If
                    If CheckBox1.Checked Then
                        Try
                            objdoc.Repaginate()
                            ' Repaginate runs first so the page count is current before it is
                            ' read.
                            Dim CountPage As Integer = objdoc.BuiltInDocumentProperties("Number of Pages").value
                            ' Example: Nstr = 1 and a 3-page document gives page numbers 1 to 3,
                            ' and Nstr leaves as 4 for the next row. If any step throws, Nstr is
                            ' not advanced for this document.
                            objdoc.Sections(1).Headers(1).PageNumbers.StartingNumber = Nstr
                            Nstr = Nstr + CountPage
                        Catch ex As Exception

                        End Try
                    End If
                    If ComboBox2.SelectedIndex = 0 Then 'С ПОДПИСЬЮ
                        ' The ".docx" replacement must come before ".doc"; the other order would
                        ' turn "Акт.docx" into "Актx.pdf" instead of "Акт.pdf". 17 is Word's PDF
                        ' export format.
                        temp = put1 + "\" + objdoc.Name.Replace(".docx", "").Replace(".doc", "") + ".pdf"
                        objdoc.ExportAsFixedFormat(temp, 17)
                        ' put1 was filled above, so this check always passes and every successful
                        ' export is recorded.
                        If put1 <> "" Then
                            pdfFiles(sch) = temp
                            sch = sch + 1
                        End If
                    Else


                        ' This branch clears cells only for rows whose column 2 value is "ИД" and
                        ' whose Tag is not the listed exception. Every other row is exported
                        ' unchanged, the same as with ComboBox2 at index 0.
                        If Исполнительная.DataGridView1(2, k).Value = "ИД" And Исполнительная.DataGridView1(2, k).Tag <> "Исполнительная документация №00" Then
                            Try
                                Dim oSheet4 = New Object
                                Dim ihh As Integer = 2
                                Try
                                    ' The table searched for is the first one with seven columns
                                    ' whose cell (2,3) contains "(Должность)". Cell errors on
                                    ' merged or irregular tables are swallowed so the search goes
                                    ' on.
                                    For i As Object = 1 To objdoc.Tables.Count
                                        Dim oTable5 = New Object
                                        oTable5 = objdoc.Tables(i)
                                        If oTable5.Columns.Count = 7 Then
                                            Try
                                                If oTable5.Cell(2, 3).Range.Text.ToString.Contains("(Должность)") Then
                                                    ihh = i
                                                    Exit For
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                ' If no table matches, table 2 is used by default.
                                oSheet4 = objdoc.Tables(ihh)
                                ' Column 5 is cleared on rows 1, 3, 5 and so on; even rows are
                                ' kept.
                                For rows As Object = 1 To oSheet4.Rows.Count Step 2
                                    oSheet4.Cell(rows, 5).Range.Delete() 'зачищу
                                Next
                            Catch ex As Exception

                            End Try
                        End If

                        temp = put1 + "\" + objdoc.Name.Replace(".docx", "").Replace(".doc", "") + ".pdf"
                        objdoc.ExportAsFixedFormat(temp, 17)
                        If put1 <> "" Then
                            pdfFiles(sch) = temp
                            sch = sch + 1
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Не удалось сохранить PDF:" + vbLf + ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Сообщение")
                End Try
            Finally
                Try
                    ' 0 closes without saving, so the cleared cells and new page numbering never
                    ' reach the source file, only the exported PDF.
                    objdoc.Close(0)
                Catch ex As Exception
                End Try
                Try
                    ' Marking the Normal template as saved stops Quit from showing a save prompt
                    ' in the hidden instance.
                    objword.NormalTemplate.Saved = True
                    objword.Quit()
                Catch ex As Exception
                End Try
            End Try
        Catch ex As Exception
        End Try
    End Sub



    ''' <summary>
    ''' Copies every page of each file, in array order, into one new PDF at outputPath. It returns
    ''' True only after a finished merge. With fewer than two files nothing is written and False
    ''' comes back. Any exception closes the open reader and stream, shows a message and returns
    ''' False.
    ''' </summary>
    Public Function MergePdfFiles(ByVal pdfFiles() As String, _
                              ByVal outputPath As String, _
                              ByVal authorName As String, _
                              ByVal creatorName As String, _
                              ByVal subject As String, _
                              ByVal title As String, _
                              ByVal keywords As String)

        'Pdf перечень файлов для слияния имен файлов в формате FilesToMerge(n-1)
        '(где n - число файлов для слияния)
        'пути OutputPath где будет находиться итоговый файл
        'authorName: имя фамилия владельца создания пдф.. etc.

        Dim success As Boolean = False
        Dim pdfFilesCount As Integer = 0
        Dim mergeCounter As Integer = 0
        Dim thisFile As String = String.Empty
        Dim pdfReader As iTextSharp.text.pdf.PdfReader = Nothing
        Dim totalNumberOfPages As Integer = 0
        Dim pdfDocument As iTextSharp.text.Document = Nothing
        Dim pdfWriter As iTextSharp.text.pdf.PdfWriter = Nothing
        Dim outputStream As System.IO.FileStream = Nothing
        Dim contentByte As iTextSharp.text.pdf.PdfContentByte = Nothing
        Dim importedPage As iTextSharp.text.pdf.PdfImportedPage = Nothing
        Dim pdfPageRotation As Integer = 0
        Dim headerFont As iTextSharp.text.Font = _
                                    iTextSharp.text.FontFactory.GetFont("Helvetica" _
                                    , 12, iTextSharp.text.Font.BOLD, iTextSharp.text.BaseColor.Blue)
        Try

            pdfFilesCount = pdfFiles.Length
            ' A single PDF is not merged; the caller already has it in the folder.
            If pdfFilesCount > 1 Then
                thisFile = pdfFiles(mergeCounter) 'директория первого пдф в списке

                'PdfReader instance
                pdfReader = New iTextSharp.text.pdf.PdfReader(thisFile)

                'искать количество страниц каждого пдф файла
                totalNumberOfPages = pdfReader.NumberOfPages

                'создание нового силля пдф
                pdfDocument = New iTextSharp.text.Document(pdfReader.GetPageSizeWithRotation(1), 18, 18, 18, 18)

                'инициализация
                outputStream = New System.IO.FileStream(outputPath, IO.FileMode.Create)
                ' The writer is tied to the document before Open, so the metadata set below is
                ' written into the output file.
                pdfWriter = iTextSharp.text.pdf.PdfWriter.GetInstance(pdfDocument, outputStream)

                'шаблон
                With pdfDocument
                    .AddAuthor(authorName)
                    .AddCreationDate()
                    .AddCreator(creatorName)
                    .AddProducer()
                    .AddSubject(subject)
                    .AddTitle(title)
                    .AddKeywords(keywords)
                    .Open()
                End With

                'придание конечному пдф структуры
                contentByte = pdfWriter.DirectContent

                'добавляем каждый pdf

                Do While mergeCounter < pdfFilesCount

                    ' Lets the form repaint between source files while the merge runs on the UI
                    ' thread.
                    System.Windows.Forms.Application.DoEvents()
                    Dim i2 As Integer = 0

                    Do While i2 < totalNumberOfPages
                        i2 = i2 + 1
                        ' Setting the size before NewPage makes each output page match that source
                        ' page, so mixed portrait and landscape pages stay as they were.
                        pdfDocument.SetPageSize(pdfReader.GetPageSizeWithRotation(i2))
                        pdfDocument.NewPage()
                        importedPage = pdfWriter.GetImportedPage(pdfReader, i2)
                        pdfPageRotation = pdfReader.GetPageRotation(i2)


                        ' The matrix undoes the stored rotation. For 90 degrees (a=0, b=-1, c=1,
                        ' d=0), the translation by the rotated height brings the page back into
                        ' view. 270 uses the width instead, and any other value is placed as is.
                        If pdfPageRotation = 90 Then
                            'поворот вправо на 90 градусов
                            contentByte.AddTemplate(importedPage, 0, -1.0F, 1.0F, 0, 0, pdfReader.GetPageSizeWithRotation(i2).Height)
                        ElseIf pdfPageRotation = 270 Then
                            'поворот влево на 90 градусов
                            contentByte.AddTemplate(importedPage, 0, 1.0F, -1.0F, 0, pdfReader.GetPageSizeWithRotation(i2).Width, 0)
                        Else
                            contentByte.AddTemplate(importedPage, 1.0F, 0, 0, 1.0F, 0, 0)
                        End If

                    Loop

                    'следующий PDF
                    mergeCounter = mergeCounter + 1

                    'просчет размера, если больше чем 
                    If mergeCounter < pdfFilesCount Then
                        ' The reader is only swapped while files remain. After the last file, the
                        ' final reader is still open for the Close below.
                        thisFile = pdfFiles(mergeCounter)
                        pdfReader = New iTextSharp.text.pdf.PdfReader(thisFile)
                        pdfReader.ConsolidateNamedDestinations()
                        totalNumberOfPages = pdfReader.NumberOfPages
                    End If
                Loop

                'закрываем пдф и файлы
                pdfDocument.Close()
                pdfWriter.Close()
                pdfReader.Close()

                'установка объекта
                pdfDocument = Nothing
                pdfWriter = Nothing
                pdfReader = Nothing

                ' Reached only after every file was copied and the writer was closed.
                success = True
            End If

        Catch ex As Exception
            If pdfReader IsNot Nothing Then pdfReader.Close()
            If outputStream IsNot Nothing Then outputStream.Close()
            MsgBox("Не удалось собрать PDF:" + vbLf + ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Сообщение")
        End Try
        Return success
    End Function
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim Text As String = "Вы готовы распечатать?"
            Dim style As MsgBoxStyle
            Dim title As String
            Dim response As MsgBoxResult
            style = MsgBoxStyle.YesNoCancel
            ' Styles are OR-able flags, so adding them here combines YesNoCancel, question icon
            ' and topmost.
            style = style + vbQuestion + TopMostMsg
            title = "Сообщение"
            response = MsgBox(Text, style, title)

            ' Only the Yes answer reaches the Else branch and does the printing; every other
            ' answer leaves the grid untouched.
            If response = vbCancel Then
            ElseIf response = vbAbort Then
            ElseIf response = vbIgnore Then
            ElseIf response = vbNo Then
            Else
                If CheckBox1.Checked Then
                    ' An empty number box starts numbering at 1.
                    If TextBox1.Text = "" Then TextBox1.Text = "1"
                End If
                For i As Integer = 0 To Исполнительная.DataGridView1.Rows.Count - 1 Step 1 'все строки чекбоксы ОК и PDF
                    Исполнительная.DataGridView1.Rows(i).Cells(4).Value = "PDF"
                    Исполнительная.DataGridView1.Rows(i).Cells(4).Style.BackColor = Color.White

                Next
                Исполнительная.DataGridView1.Columns(4).Visible = True
                Исполнительная.DataGridView1.Update()
                Исполнительная.DataGridView1.ClearSelection()
                Исполнительная.DataGridView1.CurrentCell = Nothing

                Dim nnn As Integer = 0
                Dim put As String = ""  'Новая директория !PDF
                Dim nSH As Integer = 0  'Счетчик Файлов
                Dim put1 As String = "" 'Собираем ИмяФайла в строку
                'pdf
                Dim nomerlista(100) As Integer  'ИТОГОВЫЙ В PDF
                ' Only this first slot is set here.
                nomerlista(0) = -1
                ' Room for 1001 paths; it is trimmed to the real count before merging.
                Dim pdfFiles(1000) As String

                Dim Nstr As Integer = 0
                ' Nstr stays 0 when numbering is off; PDF then does not touch it.
                If CheckBox1.Checked Then Nstr = CInt(TextBox1.Text)

                For ii As Integer = 0 To Исполнительная.DataGridView1.Rows.Count - 1
                    ' Column 0 is the selection checkbox. This first pass only counts ticked rows
                    ' to set the progress bar maximum.
                    If Исполнительная.DataGridView1(0, ii).Value = True Then    '   если выб
                        nnn = nnn + 1
                    End If
                Next

                Исполнительная.ToolStripProgressBar1.Visible = True
                Исполнительная.ToolStripProgressBar1.Minimum = 0
                Исполнительная.ToolStripProgressBar1.Maximum = nnn
                Исполнительная.ToolStripProgressBar1.Value = 0
                Исполнительная.ToolStripProgressBar1.Step = 1

                ' Rows are exported in grid order, which is also the page order of the merged
                ' file.
                For ii As Integer = 0 To Исполнительная.DataGridView1.Rows.Count - 1
                    If Исполнительная.DataGridView1(0, ii).Value = True Then 'если выб
                        Исполнительная.ToolStripProgressBar1.PerformStep()
                        'выбрали путь 1-ый раз и составили структуру 
                        PDF(Исполнительная.put, ii, put1, pdfFiles, nomerlista, Nstr, nSH)
                        Исполнительная.DataGridView1.Rows(ii).Cells(4).Value = "ОК"
                        Исполнительная.DataGridView1.Rows(ii).Cells(4).Style.BackColor = Color.Red
                        Исполнительная.DataGridView1.CurrentCell = Исполнительная.DataGridView1.Rows(ii).Cells(4)
                        Исполнительная.DataGridView1.Update()
                    End If
                Next


                If CheckBox2.Checked Then
                    Try


                        '' set file path & name file
                        Dim outputFilename As String = put1 + "\" & "!Сборка.pdf" '  нах-ся в основном потоке.
                        ' The five strings fill the merged file's author, creator, subject, title
                        ' and keywords, in that order.
                        Dim p1, p2 As String
                        Dim p3, p4, p5 As String
                        p1 = "1"
                        p2 = "2"
                        p3 = "3"
                        p4 = "4"
                        p5 = "5"
                        ' Trims the array to the nSH files actually exported, so the merge never
                        ' reads unused empty slots. With nSH = 0 it becomes empty and no merge
                        ' happens.
                        ReDim Preserve pdfFiles(nSH - 1)

                        MergePdfFiles(pdfFiles, outputFilename, p1, p2, p3, p4, p5)
                    Catch ex As Exception

                    End Try
                End If
                ' Rows marked "ОК" or red during export go back to the neutral "PDF" state, so the
                ' grid is clean for the next run.
                For i As Integer = 0 To Исполнительная.DataGridView1.Rows.Count - 1 Step 1 'все строки чекбоксы ОК и PDF
                    If Исполнительная.DataGridView1.Rows(i).Cells(4).Value = "ОК" Or Исполнительная.DataGridView1.Rows(i).Cells(4).Style.BackColor = Color.Red Then
                        Исполнительная.DataGridView1.Rows(i).Cells(4).Value = "PDF"
                        Исполнительная.DataGridView1.Rows(i).Cells(4).Style.BackColor = Color.White
                    End If
                Next
                Исполнительная.DataGridView1.Columns(4).Visible = False
                Исполнительная.ToolStripProgressBar1.Visible = False
                ' The dialog closes before the result message is shown.
                Me.Close()
                MsgBox("Полученные файлы см. в папке:" + vbLf + put1, MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                Try
                    ' Starting a folder path opens it in the shell file browser; a failure here is
                    ' ignored.
                    System.Diagnostics.Process.Start(put1) 'Откроем каталог
                Catch ex As Exception
                End Try

            End If ' Диалог
        Catch ex As Exception

        End Try
        Исполнительная.ToolStripProgressBar1.Visible = False
    End Sub
End Class
