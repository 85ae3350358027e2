' Runs the commands of this form over DataGridView1, the project's document table: column 0 holds
' check marks, column 1's Tag holds a document path and column 2 holds a type label. The numbering
' command first checks several conditions: the file editor is closed, the project folder in put is
' set, at least one row is checked, VIBORdoc is zero and no .docx file in the folder is locked. It
' then opens each checked document in a hidden Word instance and sets its starting page number.
' The other handlers check or clear the check marks in bulk.
Partial Public Class Исполнительная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Numbering runs in grid order. Each checked document starts at the running counter j, and j
    ''' then moves on by that document's page count, so the page numbers follow on across documents.
    ''' </summary>
    Private Sub ToolStripMenuItem18_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem18.Click
        Try
            ' The editor counts as closed only while ToolStripButton45 shows its "open" tooltip.
            ' Exit Try skips the outer Catch and goes straight to hiding the progress bar.
            If Not (ToolStripButton45.ToolTipText = "Открыть редактор файлов") Then MsgBox("Закройте редактор документов в проекте!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Try
            If put = "" Or put = Nothing Then MsgBox("НЕ открыт ПРОЕКТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Try
            Dim Msg, Title As String
            Dim Style As MsgBoxStyle
            Dim Response As MsgBoxResult
            Dim i As Integer
            ' If the scan of the grid throws, the error is swallowed and the command goes on as if
            ' a row were checked.
            Try
                Dim vibor As Integer = 0
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
                Dim pusto As Integer = DataGridView1.RowCount - 1
                For i = 0 To pusto
                    If DataGridView1(0, i).Value = True Then
                        vibor = 1
                        Exit For
                    End If
                Next
                ' GoTo leaves both Try blocks, so the only thing done afterwards is hiding the
                ' progress bar.
                If vibor = 0 Then
                    MsgBox("НЕ выбраны документы в проекте!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Завершение
                End If
            Catch ex As Exception
            End Try
            If VIBORdoc <> 0 Then MsgBox("Закройте все файлы проекта!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Try
            Try
                Dim remFILE As String = ""
                Dim nameFILE As String = ""
                Dim fff() As [Object]
                ' GetFileSystemEntries also returns subfolders. The test below keeps only names
                ' containing ".docx" and skips Word's "~$" owner files.
                fff = System.IO.Directory.GetFileSystemEntries(put)
                Array.Sort(fff)
                Dim fff1, ii As Integer
                fff1 = fff.GetLength(0)
                For ii = 1 To fff1
                    If fff(ii - 1).Contains(".docx") = True And fff(ii - 1).Contains("~$") = False Then
                        Try
                            Dim fl As New System.IO.DirectoryInfo(fff(ii - 1))
                            nameFILE = fl.Name
                            ' Renaming each file to its name plus "1" (repeated until unused) and back
                            ' fails while Word holds it open, so this pair of renames detects locked
                            ' documents without changing the folder.
                            Dim sfx As String = "1"
                            ' Example: for Report.docx, if Report1.docx already exists, the next
                            ' name tried is Report11.docx. The temporary name therefore never
                            ' collides with an existing file.
                            Do While System.IO.File.Exists(put & "\" & nameFILE.Replace(fl.Extension, "") & sfx & fl.Extension)
                                sfx = sfx & "1"
                            Loop
                            Dim FILE As String = put & "\" & nameFILE.Replace(fl.Extension, "") & sfx & fl.Extension
                            My.Computer.FileSystem.RenameFile(fff(ii - 1), nameFILE.Replace(fl.Extension, "") & sfx & fl.Extension)
                            My.Computer.FileSystem.RenameFile(FILE, nameFILE)
                        Catch
                            ' The first failed rename stops the whole command before any document
                            ' is opened.
                            MsgBox("В проекте есть открытые документы. Закройте!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Завершение
                        End Try
                    End If
                Next
            Catch
            End Try
            Msg = "Пронумеровать документы?"      ' Define message.    
            Style = MsgBoxStyle.YesNoCancel   ' Define buttons. 
            Title = "Сообщение"   ' Define title.   
            Response = MsgBox(Msg, Style + MsgBoxStyle.Question + TopMostMsg, Title)
            If Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Or Response = MsgBoxResult.No Then Exit Try
            ' An empty start field becomes 1. The implicit conversion to Int32 below throws on
            ' non-numeric text, and the outer Catch then shows that error.
            If ToolStripTextBox1.Text = "" Then ToolStripTextBox1.Text = "1"
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ' PerformStep runs for every row, checked or not, so Maximum is the total row count.
            ToolStripProgressBar1.Maximum = DataGridView1.Rows.Count
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            Dim j As Int32 = ToolStripTextBox1.Text
            For i = 0 To DataGridView1.Rows.Count - 1
                Me.ToolStripProgressBar1.PerformStep()
                ' Making the row current moves the grid to the document being processed.
                DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(0)
                If DataGridView1(0, i).Value = True Then
                    Dim oWord = New [Object]
                    Dim oDoc = New [Object]
                    Try
                        oWord = CreateObject("Word.Application")
                        oWord.Visible = False
                        oDoc = oWord.Documents.Open(DataGridView1(1, i).Tag)
                        ' The document is repaginated before "Number of Pages" is read, so the
                        ' count matches the current layout. Example: with a start of 1 and a first
                        ' document of 5 pages, the next document starts at 6.
                        oDoc.Repaginate()
                        Dim numpg As Integer = oDoc.BuiltInDocumentProperties("Number of Pages").value
                        ' Only the primary header of section 1 gets the new starting number.
                        oDoc.Sections(1).Headers(1).PageNumbers.StartingNumber = j
                        j = j + numpg
                    Catch ex As Exception
                        ' After a failure, the page count is still added where possible, so later
                        ' documents keep correct offsets. Setting oWord to Nothing stops Finally
                        ' from closing Word a second time.
                        Try
                            Dim numpg As Integer = oDoc.BuiltInDocumentProperties("Number of Pages").value
                            j = j + numpg
                        Catch
                        End Try
                        Try
                            oDoc.Save()
                            oDoc.Close(0)
                        Catch
                        End Try
                        ' Marking the Normal template as saved lets Quit finish without a save
                        ' prompt.
                        oWord.NormalTemplate.Saved = True
                        oWord.Quit()
                        oWord = Nothing
                    Finally
                        ' On success oWord is still set, so the document is saved and closed and
                        ' Word quits here. Close(0) closes without prompting.
                        If oWord IsNot Nothing Then
                            Try
                                oDoc.Save()
                                oDoc.Close(0)
                            Catch
                            End Try
                            oWord.NormalTemplate.Saved = True
                            oWord.Quit()
                        End If
                    End Try
                    DataGridView1.Update()
                End If
            Next
            ' This message also appears when some documents failed inside their own Catch.
            MsgBox("Команда выполнена успешно!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
Завершение:
        ToolStripProgressBar1.Visible = False
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Исполнительная_печать.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Выделить всё / Снять выделение в таблице, где открыто меню: первый столбец-флажок.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click, ToolStripMenuItem15.Click
        ' SourceControl is the grid the context menu was opened over. Any other control ends the
        ' handler.
        Dim g As DataGridView = TryCast(ContextMenuStrip4.SourceControl, DataGridView)
        If g Is Nothing Then Exit Sub
        ' Clearing the current cell ends any cell edit, so the values written below are not
        ' overwritten by an edit still in progress.
        g.CurrentCell = Nothing
        For Each c As DataGridViewColumn In g.Columns
            If TypeOf c Is DataGridViewCheckBoxColumn Then
                For Each r As DataGridViewRow In g.Rows
                    ' ToolStripMenuItem1 checks every row and ToolStripMenuItem15 clears every
                    ' row. Only the first check-box column is changed, because of the Exit For.
                    r.Cells(c.Index).Value = (sender Is ToolStripMenuItem1)
                Next
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Отметка файлов проекта (CHECK): все, ни одного или только исполнительная документация ("ИД").
    ''' </summary>
    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click, ToolStripMenuItem21.Click, ToolStripMenuItem22.Click
        DataGridView1.CurrentCell = Nothing
        For Each r As DataGridViewRow In DataGridView1.Rows
            ' ToolStripMenuItem20 checks every row, and ToolStripMenuItem22 checks only rows whose
            ' column 2 is "ИД". For ToolStripMenuItem21 both tests are false, so every row is
            ' cleared.
            r.Cells(0).Value = (sender Is ToolStripMenuItem20) Or (sender Is ToolStripMenuItem22 And r.Cells(2).Value = "ИД")
        Next
    End Sub
End Class
