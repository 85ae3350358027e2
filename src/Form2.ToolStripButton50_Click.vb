' Fills a Word template table with the rows of DataGridView33 and exports the result as a PDF. The
' click handler checks that the grid has rows and asks for confirmation. It then opens the
' template from the `put` folder, or else from the Файлы folder beside the executable, in a
' running Word instance or a new one. NewApp records whether this code started Word, and only then
' is Word quit at the end. A thread running StartForm is started before the table is filled and
' aborted on each exit path, ending at the proverka label.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.Sql
Imports word = Microsoft.Office.Interop.Word
Imports System.Threading
Partial Public Class Form2
    Inherits System.Windows.Forms.Form



    Private Sub ToolStripButton50_Click(sender As Object, e As EventArgs) Handles ToolStripButton50.Click
        Try
            Dim app As Object = New Object
            Dim doc As Object = New Object
            Dim WORDBook As Object = New Object
            Dim NewApp As Integer = 0
            ' An empty grid stops here, before Word is touched.
            If DataGridView33.RowCount = 0 Then
                MsgBox("Заполните ведомость объемов работ!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Else
                Dim otv5 As MsgBoxResult = MsgBox("Вы уверены, что хотите сохранить ОБЪЁМЫ РАБОТ в PDF???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
                ' Only Yes continues; No and Cancel fall through to the end with nothing done.
                If otv5 = vbNo Or otv5 = vbCancel Or otv5 = vbAbort Or otv5 = vbIgnore Then
                Else
                    Try
                        ' The copy under `put` is checked first, so it wins over the template
                        ' shipped with the program.
                        If File.Exists(put + "Ведомость объемов работ ВЛ.docx") Then
                            Try
                                ' GetObject with no path attaches to a running Word and throws if
                                ' there is none; the catch then starts a new instance and sets
                                ' NewApp so only that instance is quit later.
                                app = GetObject(, "Word.Application")
                            Catch ex As Exception
                                app = CreateObject("Word.Application")
                                NewApp = 1
                            End Try
                            doc = app.Documents.Open(put + "Ведомость объемов работ ВЛ.docx")
                        Else
                            If File.Exists(Application.StartupPath + "\Файлы\" + "Ведомость объемов работ ВЛ.docx") Then
                                Try
                                    app = GetObject(, "Word.Application")
                                Catch ex As Exception
                                    app = CreateObject("Word.Application")
                                    NewApp = 1
                                End Try
                                doc = app.Documents.Open(Application.StartupPath + "\Файлы\" + "Ведомость объемов работ ВЛ.docx")
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                ' Skips all Word work; the Abort at proverka swallows any
                                ' exception.
                                GoTo proverka
                            End If
                        End If

                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo proverka
                    End Try
                    ' Word stays hidden while the table is filled and exported.
                    app.Visible = False
                    Try
                        SaveFileDialog1.FileName = "Ведомость объемов работ"
                        SaveFileDialog1.Filter = "(*.pdf)|*.pdf|All files (*.*)|*.*"
                        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                            Try
                                ' StartForm runs on its own thread during the Word work and is
                                ' aborted after export.
                                thread1 = New Thread(AddressOf StartForm)
                                thread1.Start()
                            Catch ex As Exception
                            End Try
                            Try
                                ' Grows the table to at least grid rows + 3. With 4 template rows
                                ' and 10 grid rows, i runs 2..10, adding 9 rows for 13 in total.
                                WORDBook = doc.Tables(1)
                                For i = WORDBook.Rows.Count - 2 To DataGridView33.Rows.Count
                                    WORDBook.Rows.Add()
                                Next
                            Catch ex As Exception
                            End Try
                            Try
                                For n = 0 To DataGridView33.Rows.Count - 1
                                    ' Grid row n goes to table row n + 3, below the first two
                                    ' rows; grid columns 2 and 3 are swapped into table columns 4
                                    ' and 3.
                                    WORDBook.Cell(n + 3, 1).Range.Text = DataGridView33.Item(0, n).Value
                                    WORDBook.Cell(n + 3, 2).Range.Text = DataGridView33.Item(1, n).Value
                                    ' Alignment 0 left-aligns the second column's paragraph.
                                    WORDBook.Cell(n + 3, 2).Range.ParagraphFormat.Alignment = 0
                                    WORDBook.Cell(n + 3, 3).Range.Text = DataGridView33.Item(3, n).Value
                                    WORDBook.Cell(n + 3, 4).Range.Text = DataGridView33.Item(2, n).Value
                                    WORDBook.Cell(n + 3, 5).Range.Text = DataGridView33.Item(4, n).Value
                                Next n
                            Catch ex As Exception
                            End Try
                            Try
                                ' Deletes from the bottom up to row grid rows + 3, keeping rows 1
                                ' to grid rows + 2. With 13 rows and 10 grid rows, only row 13
                                ' goes. Counting down keeps the remaining indices valid. An error
                                ' in any of these Try blocks silently ends that step, and the
                                ' export still runs.
                                For k = WORDBook.Rows.Count To DataGridView33.Rows.Count + 3 Step -1
                                    WORDBook.Rows.Item(k).Delete()
                                Next k
                            Catch ex As Exception
                            End Try
                            Try
                                ' Errors from this call are ignored so the PDF is still produced.
                                Form1.SHTAMPZapoln(doc, 1)
                            Catch
                            End Try
                            ' The third argument opens the PDF after export, which the closing
                            ' message reports.
                            doc.ExportAsFixedFormat(SaveFileDialog1.FileName, word.WdExportFormat.wdExportFormatPDF, True)
                            ' Closing without saving leaves the template file unchanged for the
                            ' next run.
                            doc.Close(SaveChanges:=word.WdSaveOptions.wdDoNotSaveChanges)
                            ' A reused Word is left visible for the user; one started here is
                            ' quit.
                            app.Visible = True
                            If NewApp = 1 Then
                                app.Quit()
                            Else
                            End If
                            Try
                                thread1.Abort()
                            Catch ex As Exception
                            End Try
                            MsgBox("Ведомость СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            ' A cancelled save dialog releases Word the same way; no thread has
                            ' been started yet.
                            doc.Close(SaveChanges:=word.WdSaveOptions.wdDoNotSaveChanges)
                            app.Visible = True
                            If NewApp = 1 Then
                                app.Quit()
                            Else
                            End If
                        End If
                    Catch ex As Exception
                        ' Each cleanup step has its own Try so one failure does not skip the
                        ' others.
                        Try
                            doc.Close(SaveChanges:=word.WdSaveOptions.wdDoNotSaveChanges)
                        Catch
                        End Try
                        Try
                            app.Visible = True
                            If NewApp = 1 Then
                                app.Quit()
                            End If
                        Catch
                        End Try
                        Try
                            thread1.Abort()
                        Catch
                        End Try
                        MsgBox("Программа не может СОХРАНИТЬ PDF!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    End Try
                End If
            End If
        Catch ex As Exception
        End Try
' Reached on every path, either by falling through or by GoTo.
proverka:
        Try
            thread1.Abort()
        Catch ex As Exception
        End Try
    End Sub
End Class
