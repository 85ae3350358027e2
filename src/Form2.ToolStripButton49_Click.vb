' Builds a Word work-volumes statement from the rows of DataGridView33 and saves it wherever the
' user chooses. The handler attaches to a running Word or starts one, and opens a selected or
' default template. It sizes the template's first table to the grid, copies the cells using a
' column layout chosen by the table's width, and merges rows whose first cell is empty. It then
' trims surplus rows, stamps and saves the document, and shows Word. Every early exit jumps to
' label 1, which aborts thread1.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton49.Click
        Try
            Dim app_Word, doc, t As Object
            app_Word = New Object()
            doc = New Object()
            t = New Object()
            ' Set to 1 only when this handler started Word itself, so later cleanup quits Word
            ' only in that case and leaves a session the user already had open.
            Dim flag_Word As Integer = 0
            If DataGridView33.RowCount = 0 Then
                MsgBox("Заполните ведомость объемов работ!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 1
            End If
            Dim otvet = MsgBox("Вы уверены, что хотите сохранить ОБЪЁМЫ РАБОТ в Word???", vbQuestion + vbYesNoCancel + TopMostMsg, "Сообщение")
            ' Only a Yes answer continues; every other button leaves through label 1.
            If otvet = vbNo Or otvet = vbCancel Or otvet = vbAbort Or otvet = vbIgnore Then GoTo 1
            Try
                Try
                    app_Word = GetObject(, "Word.Application")
                Catch
                    app_Word = CreateObject("Word.Application")
                    flag_Word = 1
                End Try

                Thread.Sleep(150)

                Form1.VIBORshablonDOC(put, "Объемы работ ВЛ")

                ' When Form1.ViborSh names no template, the handler tries the default template
                ' under put1 and then the copy in the program's Файлы folder.
                If Form1.ViborSh = "" Then
                    If System.IO.File.Exists(put1 & "Ведомость объемов работ ВЛ.docx") Then
                        doc = app_Word.Documents.Open(put1 & "Ведомость объемов работ ВЛ.docx")
                    Else
                        If System.IO.File.Exists(Application.StartupPath & "\Файлы\Ведомость объемов работ ВЛ.docx") Then
                            doc = app_Word.Documents.Open(Application.StartupPath & "\Файлы\Ведомость объемов работ ВЛ.docx")
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", vbCritical + vbSystemModal, "Ошибка")
                            ' The freshly started Word is quit before leaving so that no hidden
                            ' instance stays behind.
                            If flag_Word = 1 Then app_Word.Quit()
                            GoTo 1
                        End If
                    End If
                Else
                    doc = app_Word.Documents.Open(Form1.ViborSh)
                End If
            Catch ex As Exception
                MsgBox("Программа не может ОТКРЫТЬ WORD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo 1
            End Try

            app_Word.Visible = False
            Try
                SaveFileDialog1.FileName = "Ведомость объемов работ"
                SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then


                    Try
                        ' StartForm runs on a separate thread while the document is built, and
                        ' that thread is aborted after saving or at label 1.
                        thread1 = New Thread(AddressOf StartForm)
                        thread1.Start()
                    Catch ex As Exception

                    End Try

                    Try

                        t = doc.Tables(1)

                        ' Adds rows until the table has enough for the grid. Example: with a 4-row
                        ' template and 10 grid rows, i runs from 2 to 10, so 9 rows are added and
                        ' the table has 13.
                        For i = t.Rows.Count - 2 To DataGridView33.Rows.Count
                            t.Rows.Add()
                        Next

                    Catch ex As Exception

                    End Try


                    Dim ii As Integer = t.Columns.Count
                    ' In a 5-column template, grid columns 0, 1, 3, 2 and 4 fill table columns 1
                    ' to 5, so grid columns 2 and 3 change places. Data starts at table row 3,
                    ' below two header rows.
                    If ii = 5 Then
                        Try
                            For i = 0 To DataGridView33.Rows.Count - 1
                                t.Cell(i + 3, 1).Range.Text = DataGridView33(0, i).Value
                                t.Cell(i + 3, 2).Range.Text = DataGridView33(1, i).Value
                                ' An alignment of 0 left-aligns the text in the second column.
                                t.Cell(i + 3, 2).Range.ParagraphFormat.Alignment = 0
                                t.Cell(i + 3, 3).Range.Text = DataGridView33(3, i).Value
                                t.Cell(i + 3, 4).Range.Text = DataGridView33(2, i).Value
                                t.Cell(i + 3, 5).Range.Text = DataGridView33(4, i).Value
                            Next
                        Catch ex As Exception

                        End Try

                        '-------------------------объединение ячеек одной функции работ
                        Try
                            For i = 3 To t.Rows.Count - 1
                                ' A Word cell that holds only the end-of-cell marker Chr(13) &
                                ' Chr(7) is empty. Such rows are merged from column 1 across to
                                ' the last column into one full-width cell.
                                If t.Cell(i, 1).Range.Text = Chr(13) & Chr(7) Or t.Cell(i, 1).Range.Text = "" Then
                                    Dim merge As Object
                                    merge = t.Cell(i, 1)
                                    merge.Merge(t.Cell(i, ii))
                                End If
                            Next

                        Catch ex As Exception

                        End Try

                    End If
                    ' In a 7-column template, only columns 1, 3, 4 and 5 are filled, from grid
                    ' columns 0, 1, 3 and 2. Column counts other than 5 or 7 leave the table
                    ' unfilled.
                    If ii = 7 Then
                        Try
                            For i = 0 To DataGridView33.Rows.Count - 1
                                t.Cell(i + 3, 1).Range.Text = DataGridView33(0, i).Value
                                t.Cell(i + 3, 3).Range.Text = DataGridView33(1, i).Value
                                t.Cell(i + 3, 3).Range.ParagraphFormat.Alignment = 0
                                t.Cell(i + 3, 4).Range.Text = DataGridView33(3, i).Value
                                t.Cell(i + 3, 5).Range.Text = DataGridView33(2, i).Value

                            Next
                        Catch ex As Exception

                        End Try

                        '-------------------------объединение ячеек одной функции работ

                        Try
                            For ay = 3 To t.Rows.Count - 1
                                If t.Cell(ay, 1).Range.Text = Chr(13) & Chr(7) Or t.Cell(ay, 1).Range.Text = "" Then
                                    Dim merge As Object
                                    merge = t.Cell(ay, 1)
                                    merge.Merge(t.Cell(ay, ii))
                                End If
                            Next

                        Catch ex As Exception

                        End Try

                    End If

                    Try
                        ' Deletes from the bottom up to and including row gridRows + 3. In the
                        ' example above it deletes only row 13, which leaves 2 header rows and 10
                        ' data rows.
                        For u = t.Rows.Count To DataGridView33.Rows.Count + 3 Step -1
                            t.Rows.Item(u).Delete()
                        Next

                    Catch ex As Exception

                    End Try

                    Try
                        ' Errors inside Form1.SHTAMPZapoln are swallowed so that the document is
                        ' still saved.
                        Form1.SHTAMPZapoln(doc, 1)
                    Catch ex As Exception

                    End Try

                    ' The document is saved under the path taken from the save dialog, and Word is
                    ' then made visible with the result on screen.
                    doc.SaveAs(SaveFileDialog1.FileName)

                    doc.Activate()

                    app_Word.Visible = True

                    Try
                        thread1.Abort()
                    Catch ex As Exception

                    End Try

                    MsgBox("Ведомость СФОРМИРОВАНА и открыта!!!", vbInformation + vbSystemModal, "Сообщение")
                Else
                    ' If the save dialog is cancelled, the template is closed and Word is shown
                    ' again. Word is quit only if this handler started it.
                    doc.Close()
                    app_Word.Visible = True
                    If flag_Word = 1 Then
                        app_Word.Quit()
                    End If

                End If
            Catch ex As Exception
                MsgBox("Ошибка при формировании ведомости: " & ex.Message, vbCritical + vbSystemModal, "Ошибка")
                Try
                    app_Word.Visible = True
                    If flag_Word = 1 Then
                        ' Closing with 0 discards the changes before quitting the instance this
                        ' handler started.
                        doc.Close(0)
                        app_Word.Quit()
                    End If
                Catch
                End Try
            End Try

        Catch ex As Exception

        End Try
1:
        ' thread1 is aborted on every path that ends here. An exception, such as thread1 never
        ' having been started, is ignored.
        Try
            thread1.Abort()
        Catch ex As Exception

        End Try
    End Sub


End Class
