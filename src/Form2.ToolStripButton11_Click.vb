' Exports one of two grids into a Word template, chosen by the selected tab: on tab index 1 the
' general specification from DataGridView5, otherwise the work volumes from DataGridView330. Each
' branch checks its grid and asks for confirmation. It then attaches to a running Word or starts
' one, opens the template from the put folder or else from the Файлы folder beside the executable,
' and keeps Word hidden while it works. After the user picks a target in SaveFileDialog1, it
' starts StartForm on thread1, rewrites the first table, passes the document to
' Form1.SHTAMPZapoln, saves it and shows Word. Every exit, including each jump to Konec, ends with
' an attempt to abort thread1.
Imports System.IO

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    'СОХРАНИТЬ ОБЩУЮ СПЕЦИФИКАЦИЮ В WORD и ВЕДОМОСТЬ ОБЪЁМОВ РАБОТ
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Try
            If TabControl1.SelectedIndex = 1 Then
                Dim oWord = New Object()
                Dim oDoc = New Object()
                Dim Table_V_word = New Object()
                ' Set to 1 only when this handler had to start Word itself, so the cancel path
                ' quits Word only if this handler launched it.
                Dim NRows_V_word = 0
                ' The export is refused only when both grids are empty, but only DataGridView5 is
                ' copied into the table below.
                If DataGridView5.RowCount = 0 And DataGridView500.RowCount = 0 Then
                    MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If
                ' When PVidSPEC is 2, the Word export is refused and the user is pointed to DWG or
                ' Excel instead.
                If PVidSPEC = 2 Then
                    MsgBox("Поопорную спецификацию можно сохранить только в DWG или Excel!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If
                Dim Otvet As MsgBoxResult
                Dim MyString As String
                MyString = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в Word???"
                Dim MyTitle As String
                Dim MyStyle As MsgBoxStyle
                MyStyle = MsgBoxStyle.YesNoCancel
                MyTitle = "Сообщение"
                ' Adding 32 puts the question icon (MsgBoxStyle.Question) on the Yes/No/Cancel
                ' prompt.
                Otvet = MsgBox(MyString, MyStyle + 32 + TopMostMsg, MyTitle)
                ' 7, 2, 3 and 5 are the No, Cancel, Abort and Ignore results, so only Yes goes on
                ' to the export.
                If Otvet = 7 Or Otvet = 2 Or Otvet = 3 Or Otvet = 5 Then
                    GoTo Konec
                End If
                Try
                    ' put is joined to the file name with no separator, so it must already end
                    ' with one; a template found there takes priority over the one shipped in
                    ' Файлы.
                    If File.Exists(put & "Спецификация.docx") Then
                        Try
                            ' GetObject with no path reuses a running Word instance; if none is
                            ' running it throws, and the Catch starts a new one and records that
                            ' fact.
                            oWord = GetObject(, "Word.Application")
                        Catch ex As Exception
                            oWord = CreateObject("Word.Application", "")
                            NRows_V_word = 1
                        End Try
                        oDoc = oWord.Documents.Open(put & "Спецификация.docx")
                    Else
                        If File.Exists(Application.StartupPath & "\Файлы\Спецификация.docx") Then
                            Try
                                oWord = GetObject(, "Word.Application")
                            Catch ex As Exception
                                oWord = CreateObject("Word.Application", "")
                                NRows_V_word = 1
                            End Try
                            oDoc = oWord.Documents.Open(Application.StartupPath & "\Файлы\Спецификация.docx")
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Konec
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End Try
                ' Word stays hidden while cells are filled and is shown again on every path that
                ' follows.
                oWord.Visible = False
                Try
                    SaveFileDialog1.FileName = "Спецификация"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Try
                            ' The StartForm thread starts only after the user confirms a file
                            ' name, and any failure to start it is ignored.
                            thread1 = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf StartForm))
                            thread1.Start()
                        Catch ex As Exception
                        End Try
                        Try
                            Table_V_word = oDoc.Tables.Item(1)
                            ' Row 1 is deleted first; resetting i to 1 makes Next move it to 2, so
                            ' each later pass deletes row 2 until Delete throws because row 2 no
                            ' longer exists, and the empty Catch then leaves a single row.
                            For i = 1 To Table_V_word.Rows.Count
                                Table_V_word.Rows.Item(i).Delete()
                                i = 1
                            Next
                        Catch ex As Exception
                        End Try

                        Try
                            For i = 0 To DataGridView5.Rows.Count - 1
                                ' Data starts in row 1, and a row is added after every grid row
                                ' except the last, so a 3-row grid fills Word rows 1 to 3 with no
                                ' spare row left over.
                                Table_V_word.Cell(i + 1, 1).Range.Text = DataGridView5.Item(0, i).Value
                                Table_V_word.Cell(i + 1, 2).Range.Text = DataGridView5.Item(1, i).Value
                                Table_V_word.Cell(i + 1, 3).Range.Text = DataGridView5.Item(2, i).Value
                                ' Grid column 9 goes into Word column 4, so grid columns 3 to 7
                                ' shift one place right into Word columns 5 to 9.
                                Table_V_word.Cell(i + 1, 4).Range.Text = DataGridView5.Item(9, i).Value
                                Table_V_word.Cell(i + 1, 5).Range.Text = DataGridView5.Item(3, i).Value
                                Table_V_word.Cell(i + 1, 6).Range.Text = DataGridView5.Item(4, i).Value
                                Table_V_word.Cell(i + 1, 7).Range.Text = DataGridView5.Item(5, i).Value
                                Table_V_word.Cell(i + 1, 8).Range.Text = DataGridView5.Item(6, i).Value
                                Table_V_word.Cell(i + 1, 9).Range.Text = DataGridView5.Item(7, i).Value
                                If Not i = DataGridView5.Rows.Count - 1 Then
                                    Table_V_word.Rows.Add()
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            ' Any exception from the stamp filling is swallowed, so the document
                            ' is still saved without it.
                            Form1.SHTAMPZapoln(oDoc, 1)
                        Catch ex As Exception
                        End Try
                        ' The document is saved under the dialog's full path and then brought to
                        ' the front with Word made visible.
                        oDoc.SaveAs(SaveFileDialog1.FileName)
                        oDoc.Activate()
                        oWord.Visible = True
                        Try
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ' On a cancelled dialog the template is closed and Word is shown again,
                        ' and it is quit only when NRows_V_word shows this handler started it.
                        oDoc.Close()
                        oWord.Visible = True
                        If NRows_V_word = 1 Then oWord.Quit()
                    End If
                Catch ex As Exception
                    ' Any failure while filling or saving makes Word visible, stops the thread and
                    ' reports the exception message.
                    oWord.Visible = True
                    Try
                        thread1.Abort()
                    Catch ex1 As Exception
                    End Try
                    MsgBox("Программа не может СОХРАНИТЬ документ!!!" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
            Else
                Dim oWord = New Object()
                Dim oDoc = New Object()
                Dim Table_V_word = New Object()
                Dim NRows_V_word = 0
                If DataGridView330.RowCount = 0 Then
                    MsgBox("Заполните ведомость объемов работ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End If
                Dim Otvet As MsgBoxResult
                Dim MyString As String
                MyString = "Вы уверены, что хотите сохранить ОБЪЁМЫ РАБОТ в Word???"
                Dim MyTitle As String
                Dim MyStyle As MsgBoxStyle
                MyStyle = MsgBoxStyle.YesNoCancel
                MyTitle = "Сообщение"
                Otvet = MsgBox(MyString, MyStyle + 32 + TopMostMsg, MyTitle)
                ' Same result check as the specification branch: only Yes continues.
                If Otvet = 7 Or Otvet = 2 Or Otvet = 3 Or Otvet = 5 Then
                    GoTo Konec
                End If
                Try
                    If File.Exists(put & "Ведомость объемов работ ВЛ.docx") Then
                        Try
                            oWord = GetObject(, "Word.Application")
                        Catch ex As Exception
                            oWord = CreateObject("Word.Application", "")
                            NRows_V_word = 1
                        End Try
                        oDoc = oWord.Documents.Open(put & "Ведомость объемов работ ВЛ.docx")
                    Else
                        If File.Exists(Application.StartupPath & "\Файлы\Ведомость объемов работ ВЛ.docx") Then
                            Try
                                oWord = GetObject(, "Word.Application")
                            Catch ex As Exception
                                oWord = CreateObject("Word.Application", "")
                                NRows_V_word = 1
                            End Try
                            oDoc = oWord.Documents.Open(Application.StartupPath & "\Файлы\Ведомость объемов работ ВЛ.docx")
                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Konec
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                End Try
                oWord.Visible = False
                Try
                    SaveFileDialog1.FileName = "Ведомость объемов работ"
                    SaveFileDialog1.Filter = "(*.docx)|*.docx|All files (*.*)|*.*"
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Try
                            thread1 = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf StartForm))
                            thread1.Start()
                        Catch ex As Exception
                        End Try
                        Try
                            Table_V_word = oDoc.Tables.Item(1)
                            ' Rows are added so that the table holds at least the grid's row count
                            ' plus 3 rows. For example, with a 4-row template and 5 grid rows, i
                            ' runs from 2 to 5, which adds 4 rows for a total of 8.
                            For i = Table_V_word.Rows.Count - 2 To DataGridView330.Rows.Count
                                Table_V_word.Rows.Add()
                            Next
                        Catch ex As Exception
                        End Try

                        Try
                            For i = 0 To DataGridView330.Rows.Count - 1
                                ' Data starts at table row 3, leaving rows 1 and 2 of the template
                                ' untouched.
                                Table_V_word.Cell(i + 3, 1).Range.Text = DataGridView330.Item(0, i).Value
                                Table_V_word.Cell(i + 3, 2).Range.Text = DataGridView330.Item(1, i).Value
                                ' Alignment 0 left-aligns the text in column 2 of each data row.
                                Table_V_word.Cell(i + 3, 2).Range.ParagraphFormat.Alignment = 0
                                ' Grid columns 3 and 2 are written to Word columns 3 and 4 in
                                ' swapped order.
                                Table_V_word.Cell(i + 3, 3).Range.Text = DataGridView330.Item(3, i).Value
                                Table_V_word.Cell(i + 3, 4).Range.Text = DataGridView330.Item(2, i).Value
                                Table_V_word.Cell(i + 3, 5).Range.Text = DataGridView330.Item(4, i).Value
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            ' Rows are trimmed from the bottom down to the grid count plus 3. In
                            ' the 8-row example with 5 grid rows, only row 8 is removed, leaving 2
                            ' top rows and 5 data rows. A larger template is trimmed the same way,
                            ' so the table always ends with exactly 2 rows above the data.
                            For i = Table_V_word.Rows.Count To DataGridView330.Rows.Count + 3 Step -1
                                Table_V_word.Rows.Item(i).Delete()
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            Form1.SHTAMPZapoln(oDoc, 1)
                        Catch ex As Exception
                        End Try
                        oDoc.SaveAs(SaveFileDialog1.FileName)
                        oDoc.Activate()
                        oWord.Visible = True
                        Try
                            thread1.Abort()
                        Catch ex As Exception
                        End Try
                        MsgBox("Ведомость СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        oDoc.Close()
                        oWord.Visible = True
                        If NRows_V_word = 1 Then oWord.Quit()
                    End If
                Catch ex As Exception
                    oWord.Visible = True
                    Try
                        thread1.Abort()
                    Catch ex1 As Exception
                    End Try
                    MsgBox("Программа не может СОХРАНИТЬ документ!!!" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
            End If
        Catch ex As Exception
        End Try
' Every early exit jumps here so that the StartForm thread is stopped on each path.
Konec:
        Try
            ' Any exception from Abort is swallowed, including when thread1 was never started.
            thread1.Abort()
        Catch ex As Exception
        End Try
    End Sub

End Class
