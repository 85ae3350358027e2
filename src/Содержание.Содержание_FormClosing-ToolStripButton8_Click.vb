' Builds a contents list for the open project in a grid and writes it into the first table of a
' Word document whose Keywords property is "Содержание". Both fill buttons call Form10.Zapolnenie
' with Form10.put, the project path. After that call, DataArray holds the rows and kolvo holds the
' row count, and DataGridView2 is built from them. One fill button first disconnects drives P: and
' T: and copies the project into the temp folder. The grid can then be edited or reordered by
' hand, or rebuilt from DataArray. The export button copies the grid row by row into the Word
' table.
Imports Microsoft.Office.Interop

Public Class Содержание
    Const progIDstr = "AutoCAD.Application"

    ''' <summary>
    ''' Class-level rows from the last fill, kept so ToolStripButton8 can rebuild the grid later.
    ''' Per row, index 0 is joined with index 3 for the first grid column, index 1 and 2 give grid
    ''' columns 2 and 1, index 5 gives column 3, and index 4 is the row kind. Only rows 0 to kolvo -
    ''' 1 are read.
    ''' </summary>
    Dim DataArray(200, 10) As Object
    Dim kolvo As Integer

    ''' <summary>
    ''' Cancelling the close and hiding the form keeps this instance alive, so the grid, DataArray
    ''' and kolvo survive until the form is shown again.
    ''' </summary>
    Private Sub Содержание_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim stop1 As Boolean = True
        Me.Hide()
        e.Cancel = True
    End Sub
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        DataGridView2.Visible = True
        DataGridView2.Rows.Clear()
        Dim app As Object
        Dim app1 As Object
        Dim DataArray1(200, 3, 1) As Object
        ' kolvo is reset before the fill, so a failed or empty fill leaves an empty grid.
        kolvo = 0
        Dim shab As String = ""

        ' With no project path, only the error form is shown and the grid stays cleared.
        If Form10.put = "" Or Form10.put = Nothing Then
            Ошибка.Show()
            Ошибка.RichTextBox1.Text = "НЕ открыт проект!!!"

        Else
            ' shab collects the names of items Zapolnenie could not match to a template. A
            ' non-empty result produces the warning below.
            Form10.Zapolnenie(Form10.put, DataArray, DataArray1, shab, ToolStripProgressBar1, kolvo)
            Dim ir1 As Integer = kolvo

            DataGridView2.Rows.Clear()
            DataGridView2.RowCount = ir1
            For ik = 0 To ir1 - 1
                ' Rows of kind 1 and kind 2 are written the same way. A row of any other kind
                ' stays blank but keeps its place in the grid. For example, index 3 "A" and index
                ' 0 "text" give "A text" in column 0.
                If DataArray(ik, 4) = 1 Then
                    DataGridView2.Item(0, ik).Value = DataArray(ik, 3) + " " + DataArray(ik, 0)
                    DataGridView2.Item(1, ik).Value = DataArray(ik, 2)
                    DataGridView2.Item(2, ik).Value = DataArray(ik, 1)
                    DataGridView2.Item(3, ik).Value = DataArray(ik, 5)
                End If
                If DataArray(ik, 4) = 2 Then
                    DataGridView2.Item(0, ik).Value = DataArray(ik, 3) + " " + DataArray(ik, 0)
                    DataGridView2.Item(1, ik).Value = DataArray(ik, 2)
                    DataGridView2.Item(2, ik).Value = DataArray(ik, 1)
                    DataGridView2.Item(3, ik).Value = DataArray(ik, 5)
                End If

            Next

            If shab <> "" Then
                Предупреждение.Show()
                Предупреждение.RichTextBox1.Text = "НЕ ШАБЛОНЫ:" + Chr(10) + shab + "Заполни сам!!!"
            End If
        End If
    End Sub
    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        Dim txtData As System.IO.DirectoryInfo
        Dim way As String

        Dim DataArray1(200, 3, 1) As Object
        Dim sh As String = ""
        Dim progr As ToolStripProgressBar
        DataGridView2.Visible = True
        DataGridView2.Rows.Clear()
        progr = ToolStripProgressBar1
        Dim app As Object
        Dim app1 As Object
        kolvo = 0
        If Form10.put = "" Or Form10.put = Nothing Then
            Ошибка.Show()
            Ошибка.RichTextBox1.Text = "НЕ открыт проект!!!"
        Else
            txtData = New System.IO.DirectoryInfo(Form10.put)
            ' The copy sits in the temp folder under the project folder's own name, so a project
            ' at D:\Work\Obj12 is copied to Temp\Obj12.
            way = My.Computer.FileSystem.SpecialDirectories.Temp + "\" + txtData.Name
            Dim e1 As New Object
            Dim otklyucheny As Boolean = False
            Try
                ' P: and T: are disconnected during the fill and mapped again afterwards, also when
                ' the fill fails, as the temp copy is removed. A failure to disconnect is ignored.
                e1 = CreateObject("WScript.Network")
                e1.RemoveNetworkDrive("P:", True)
                ' Set only after P: is removed, so the reconnect error below appears only when a
                ' drive was really disconnected here.
                otklyucheny = True
                e1.RemoveNetworkDrive("T:", True)
            Catch ex As Exception
            End Try
            Try
            System.IO.Directory.CreateDirectory(way)
            ' The last argument overwrites files left by an earlier run in the same temp folder.
            My.Computer.FileSystem.CopyDirectory(Form10.put, way, True)
            ' Zapolnenie still receives the project path, not the temp copy.
            Form10.Zapolnenie(Form10.put, DataArray, DataArray1, sh, ToolStripProgressBar1, kolvo)

            Dim ir1 As Integer = kolvo

            DataGridView2.Rows.Clear()
            DataGridView2.RowCount = ir1
            For ik = 0 To ir1 - 1
                If DataArray(ik, 4) = 1 Then
                    DataGridView2.Item(0, ik).Value = DataArray(ik, 3) + " " + DataArray(ik, 0)
                    DataGridView2.Item(1, ik).Value = DataArray(ik, 2)
                    DataGridView2.Item(2, ik).Value = DataArray(ik, 1)
                    DataGridView2.Item(3, ik).Value = DataArray(ik, 5)
                End If
                If DataArray(ik, 4) = 2 Then
                    DataGridView2.Item(0, ik).Value = DataArray(ik, 3) + " " + DataArray(ik, 0)
                    DataGridView2.Item(1, ik).Value = DataArray(ik, 2)
                    DataGridView2.Item(2, ik).Value = DataArray(ik, 1)
                    DataGridView2.Item(3, ik).Value = DataArray(ik, 5)
                End If

            Next
            If sh <> "" Then
                Предупреждение.Show()
                Предупреждение.RichTextBox1.Text = "НЕ ШАБЛОНЫ:" + Chr(10) + sh + "Заполни сам!!!"
            End If

            Finally
            ' The Finally block runs even when the copy or the fill throws, so the drives are
            ' remapped and the temp copy is removed in both cases.
            Dim e3 As New Object
            Try
                e3 = CreateObject("WScript.Network")
                e3.MapNetworkDrive("P:", "\\fileserver.example\Projekts")
                e3.MapNetworkDrive("T:", "\\fileserver.example\geo500")
            Catch ex As Exception
                If otklyucheny Then Ошибка.Show() : Ошибка.RichTextBox1.Text = "Не удалось подключить сетевые диски P: и T:" + vbLf + ex.Message
            End Try
            If My.Computer.FileSystem.DirectoryExists(way) Then
                System.IO.Directory.Delete(way, True)
            End If
            End Try
        End If
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Dim app As Object
        Dim app1 As Object
        Dim dov As Word.Table
        Dim kvo As Integer = 0
        Dim kvo2 As Integer = 0
        Dim sod As Integer = 0
        If DataGridView2.RowCount = 0 Or DataGridView2.RowCount = 0 Then
            Ошибка.Show()
            Ошибка.RichTextBox1.Text = "Заполни содержание в таблицу!!!"
        Else

            Try
                ' Tries to attach to a Word that is already running and use its active document.
                ' kvo2 = 1 means no running Word was found, so the project folder is searched
                ' instead.
                app = GetObject(, "Word.Application")
                app.Visible = True
                app1 = app.Activedocument
                kvo2 = 0
            Catch
                kvo2 = 1
            End Try
            Dim folder1() As Object
            ' GetFileSystemEntries lists both files and folders. Sorting makes the search go in
            ' name order, so the first matching document in that order is used.
            folder1 = System.IO.Directory.GetFileSystemEntries(Form10.put)
            Array.Sort(folder1)

            kvo = folder1.GetLength(0)
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = kvo
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1

            If kvo2 = 1 Then
                For i As Integer = 1 To kvo
                    ' A name passes if it contains ".docx" anywhere. Names with "~$" are skipped
                    ' because they are Word's lock files for open documents.
                    If folder1(i - 1).contains(".docx") = True And folder1(i - 1).contains("~$") = False Then
                        ' Each candidate gets its own hidden Word instance. That instance is quit
                        ' again unless the document turns out to be the contents template.
                        app = CreateObject("Word.Application")
                        app.Visible = False
                        ' A file that fails to open or to give its keywords quits its Word before the
                        ' error goes on.
                        Try
                            app1 = app.Documents.Open(folder1(i - 1))
                            Dim kw As Object = app1.BuiltInDocumentProperties("Keywords").Value
                        Catch
                            app.NormalTemplate.Saved = True
                            app.Quit()
                            Throw
                        End Try
                        If app1.BuiltInDocumentProperties("Keywords").Value = "Содержание" Then
                            sod = 1

                            dov = app1.Tables(1)
                            ' Rows 2 onward are cleared from the last up. A row where a cell cannot
                            ' be reached is deleted instead, which shifts no row still to be cleared.
                            For j As Integer = dov.Rows.Count To 2 Step -1
                                Try
                                    dov.Cell(j, 1).Range.Text = ""
                                    dov.Cell(j, 2).Range.Text = ""
                                    dov.Cell(j, 3).Range.Text = ""
                                Catch x As Exception
                                    dov.Rows(j).Delete()
                                End Try
                            Next
                            Try
                                ' The loop bound is fixed at the start, so row 5 is deleted
                                ' Rows.Count - 4 times and the table ends with 4 rows. For
                                ' example, 10 rows give 6 deletions. An error part way through
                                ' stops the trimming silently.
                                For j As Integer = 5 To dov.Rows.Count
                                    dov.Rows(5).Delete()
                                Next
                            Catch x As Exception
                            End Try

                            For ik = 0 To DataGridView2.Rows.Count - 1
                                ' Grid row ik goes to table row ik + 2, because row 1 is the
                                ' header. A table of n rows holds grid rows 0 to n - 2. For
                                ' example, with 4 rows, a row is added when ik reaches 3.
                                If ik >= dov.Rows.Count - 1 Then
                                    dov.Rows.Add()
                                End If
                                If DataGridView2.Item(3, ik).Value = Nothing Or DataGridView2.Item(3, ik).Value = "" Then
                                    dov.Cell(ik + 2, 1).Range.Text = DataGridView2.Item(0, ik).Value
                                Else
                                    ' The group label in column 3 is placed on its own line above
                                    ' the name, unless the name already contains it. For example,
                                    ' label "B" and name "A text" give "B", a line feed, then "A
                                    ' text". Label "A" with the same name gives just "A text".
                                    If DataGridView2.Item(0, ik).Value.Contains(DataGridView2.Item(3, ik).Value) = True Then
                                        dov.Cell(ik + 2, 1).Range.Text = DataGridView2.Item(0, ik).Value
                                    Else
                                        dov.Cell(ik + 2, 1).Range.Text = DataGridView2.Item(3, ik).Value & Chr(10) & DataGridView2.Item(0, ik).Value
                                    End If
                                End If

                                dov.Cell(ik + 2, 2).Range.Text = DataGridView2.Item(1, ik).Value
                                dov.Cell(ik + 2, 3).Range.Text = DataGridView2.Item(2, ik).Value
                            Next
                            ' Setting the loop variable to kvo makes Next step past the end, so
                            ' only the first matching document is filled. Its Word instance is
                            ' then made visible and left open.
                            i = kvo
                            app.Visible = True
                        End If
                        ' Non-matching documents are closed without saving. Marking Normal as
                        ' saved keeps Word from asking to save the template when it quits.
                        If app1.BuiltInDocumentProperties("Keywords").Value <> "Содержание" Then
                            app1.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)
                            app.NormalTemplate.Saved = True
                            app.Quit()
                        End If
                    End If
                Next
            Else
                ' A running Word is used only through its active document. If that document's
                ' Keywords property is not "Содержание", sod stays 0 and the not-found error is
                ' shown.
                If app1.BuiltInDocumentProperties("Keywords").Value = "Содержание" Then
                    sod = 1
                    dov = app1.Tables(1)

                    ' Same clearing, trimming and filling as the branch above, but applied to the
                    ' active document of the running Word.
                    For j As Integer = dov.Rows.Count To 2 Step -1
                        Try
                            dov.Cell(j, 1).Range.Text = ""
                            dov.Cell(j, 2).Range.Text = ""
                            dov.Cell(j, 3).Range.Text = ""
                        Catch x As Exception
                            dov.Rows(j).Delete()
                        End Try
                    Next
                    Try
                        For j As Integer = 5 To dov.Rows.Count
                            dov.Rows(5).Delete()
                        Next
                    Catch x As Exception
                    End Try

                    For ik = 0 To DataGridView2.Rows.Count - 1
                        If ik >= dov.Rows.Count - 1 Then
                            dov.Rows.Add()
                        End If
                        If DataGridView2.Item(3, ik).Value = Nothing Or DataGridView2.Item(3, ik).Value = "" Then
                            dov.Cell(ik + 2, 1).Range.Text = DataGridView2.Item(0, ik).Value
                        Else
                            If DataGridView2.Item(0, ik).Value.Contains(DataGridView2.Item(3, ik).Value) = True Then
                                dov.Cell(ik + 2, 1).Range.Text = DataGridView2.Item(0, ik).Value
                            Else
                                dov.Cell(ik + 2, 1).Range.Text = DataGridView2.Item(3, ik).Value & Chr(10) & DataGridView2.Item(0, ik).Value
                            End If
                        End If
                        dov.Cell(ik + 2, 2).Range.Text = DataGridView2.Item(1, ik).Value
                        dov.Cell(ik + 2, 3).Range.Text = DataGridView2.Item(2, ik).Value
                    Next
                End If
            End If
            If sod = 0 Then
                Ошибка.Show()
                Ошибка.RichTextBox1.Text = "Шаблон - Содержание не найден!!!"
            End If
        End If
        ToolStripProgressBar1.Visible = False
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        Try
            ' Inserts an empty row above the current one. With no current row, the exception is
            ' swallowed and nothing changes.
            DataGridView2.Rows.Insert(DataGridView2.CurrentRow.Index)
        Catch ex As Exception
        End Try


    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Try
            ' The code assumes the current row has moved down by one after the insert, so Index -
            ' 1 is the new row. Its text is moved up into the new row and the current row is
            ' blanked, leaving the empty row below the moved content.
            DataGridView2.Rows.Insert(DataGridView2.CurrentRow.Index)

            DataGridView2.Item(0, DataGridView2.CurrentRow.Index - 1).Value = DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value
            DataGridView2.Item(1, DataGridView2.CurrentRow.Index - 1).Value = DataGridView2.Item(1, DataGridView2.CurrentRow.Index).Value
            DataGridView2.Item(2, DataGridView2.CurrentRow.Index - 1).Value = DataGridView2.Item(2, DataGridView2.CurrentRow.Index).Value
            DataGridView2.Item(3, DataGridView2.CurrentRow.Index - 1).Value = DataGridView2.Item(3, DataGridView2.CurrentRow.Index).Value
            DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value = ""
            DataGridView2.Item(1, DataGridView2.CurrentRow.Index).Value = ""
            DataGridView2.Item(2, DataGridView2.CurrentRow.Index).Value = ""
            DataGridView2.Item(3, DataGridView2.CurrentRow.Index).Value = ""
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Try
            ' With no current row, or a row that cannot be removed, the exception is swallowed.
            DataGridView2.Rows.Remove(DataGridView2.CurrentRow)
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        With DataGridView2
            Try
                Dim rowCount As Integer = .Rows.Count
                ' SelectedCells(0) decides which row moves. With nothing selected, the index
                ' throws and the catch leaves the grid unchanged.
                Dim rowOld As Integer = .SelectedCells(0).OwningRow.Index
                If rowOld = 0 Then Exit Sub
                Dim colOld As Integer = .SelectedCells(0).OwningColumn.Index
                Dim rowData As DataGridViewRow = .Rows(rowOld)
                .Rows.Remove(rowData)
                ' Removing the row and inserting the same row object one place higher swaps it
                ' with its upper neighbour. For example, row 3 goes to index 2 and the cell in the
                ' old column is selected again.
                .Rows.Insert(rowOld - 1, rowData)

                .ClearSelection()
                .Rows(rowOld - 1).Cells(colOld).Selected = True
            Catch
            End Try
        End With
    End Sub
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click

        With DataGridView2
            Try
                Dim rowCount As Integer = .Rows.Count
                Dim rowOld As Integer = .SelectedCells(0).OwningRow.Index
                ' The last row cannot move down. Any other row is reinserted at rowOld + 1, which
                ' swaps it with the row below.
                If rowOld = rowCount - 1 Then Exit Sub
                Dim colOld As Integer = .SelectedCells(0).OwningColumn.Index
                Dim rowData As DataGridViewRow = .Rows(rowOld)
                .Rows.Remove(rowData)
                .Rows.Insert(rowOld + 1, rowData)

                .ClearSelection()
                .Rows(rowOld + 1).Cells(colOld).Selected = True
            Catch
            End Try
        End With
    End Sub
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        ' Rebuilds the grid from the stored DataArray and kolvo, discarding all manual edits.
        ' Before any fill, kolvo is 0 and the grid ends up empty.
        Dim ir1 As Integer = kolvo
        DataGridView2.Rows.Clear()
        DataGridView2.RowCount = ir1
        For ik = 0 To ir1 - 1
            If DataArray(ik, 4) = 1 Then
                DataGridView2.Item(0, ik).Value = DataArray(ik, 3) + " " + DataArray(ik, 0)
                DataGridView2.Item(1, ik).Value = DataArray(ik, 2)
                DataGridView2.Item(2, ik).Value = DataArray(ik, 1)
                DataGridView2.Item(3, ik).Value = DataArray(ik, 5)
            End If
            If DataArray(ik, 4) = 2 Then
                DataGridView2.Item(0, ik).Value = DataArray(ik, 3) + " " + DataArray(ik, 0)
                DataGridView2.Item(1, ik).Value = DataArray(ik, 2)
                DataGridView2.Item(2, ik).Value = DataArray(ik, 1)
                DataGridView2.Item(3, ik).Value = DataArray(ik, 5)
            End If

        Next
    End Sub

End Class
