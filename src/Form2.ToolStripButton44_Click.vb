' Exports one of two specification grids on Form2 to an Excel workbook built from a template,
' driving Excel through late-bound COM. The click handler picks the grid by PVidSPEC and asks for
' confirmation. It then looks for the template under the put prefix, or else in the Файлы folder
' under the startup path, and attaches to a running Excel or starts one. It fills the first sheet
' and saves it under the name chosen in SaveFileDialog1. StartForm runs on thread1 while the sheet
' is filled, and thread1 is aborted after saving and again at the Konec label.
Imports System.IO
Imports System.Data.SqlServerCe

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the grid to export: 1 exports DataGridView5, and any other value exports
    ''' DataGridView500 with its extra columns.
    ''' </summary>
    Public PVidSPEC As Integer
    ''' <summary>
    ''' Shared by both branches and by the Konec label, so the abort at the end reaches whichever
    ''' thread was started last.
    ''' </summary>
    Dim thread1 As System.Threading.Thread
    ''' <summary>
    ''' Both branches run the same sequence of confirm, locate template, open Excel, pick a file,
    ''' fill and save, and any GoTo Konec skips straight to the final thread abort.
    ''' </summary>
    Private Sub ToolStripButton44_Click(sender As Object, e As EventArgs) Handles ToolStripButton44.Click
        If PVidSPEC = 1 Then
            Try
                Dim Mesage, Title As String
                Dim Style As MsgBoxStyle
                Dim Response As MsgBoxResult
                Dim oExcel As Object, nomerst As Integer
                Dim oBooks As Object
                Dim oSheets As Object
                nomerst = 0
                ' An empty grid stops here before any Excel object is touched.
                If DataGridView5.RowCount = 0 Then
                    MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Konec
                Else
                    Mesage = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в Excel???"
                    Style = vbYesNoCancel
                    Title = "Сообщение"
                    Response = MsgBox(Mesage, Style + vbQuestion + TopMostMsg, Title)
                    ' The box offers Yes, No and Cancel, so only Yes falls into the Else and
                    ' continues the export.
                    If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then 'Программа определяет выбор пользователя.
                    Else
                        Try
                            ' The template under the put prefix wins, and the copy in the Файлы
                            ' folder is used only when that file is missing.
                            If IO.File.Exists(put & "Спецификация.xlsx") = True Then 'ищем шаблон
                                Try
                                    ' GetObject with no path attaches to an Excel that is already
                                    ' running and throws if there is none, so the Catch starts a
                                    ' new instance.
                                    oExcel = GetObject(, "Excel.Application")
                                Catch e1 As Exception
                                    oExcel = CreateObject("Excel.Application")
                                    ' nomerst is set only after CreateObject returns, so it marks
                                    ' an Excel started by this handler; later Quit calls check it
                                    ' so that a user's own Excel is left open.
                                    nomerst = 1
                                End Try
                                ' The template is opened read-only, and the result is written to a
                                ' new file by SaveAs, so the template itself stays unchanged.
                                oBooks = oExcel.Workbooks.Open(put & "Спецификация.xlsx", [ReadOnly]:=1)
                            Else 'ищем сохранненый шаблон
                                If IO.File.Exists(Application.StartupPath & "\Файлы\" & "Спецификация.xlsx") = True Then
                                    Try
                                        oExcel = GetObject(, "Excel.Application")
                                    Catch e2 As Exception
                                        oExcel = CreateObject("Excel.Application")
                                        nomerst = 1
                                    End Try
                                    oBooks = oExcel.Workbooks.Open(Application.StartupPath & "\Файлы\" & "Спецификация.xlsx", [ReadOnly]:=1)
                                Else
                                    MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                                    GoTo Konec
                                End If
                            End If
                        Catch e3 As Exception
                            MsgBox("Программа не может ОТКРЫТЬ EXCEL!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                            ' If CreateObject itself failed, nomerst is still 0, so Quit is not
                            ' attempted on an Excel that never started.
                            If nomerst = 1 Then
                                oExcel.Quit
                            End If
                            GoTo Konec
                        End Try
                        ' Excel stays hidden while rows are deleted and filled, and it is shown
                        ' again on success, on cancel or after an error.
                        oExcel.Visible = False 'делаем объект невидимым
                        Try
                            SaveFileDialog1.FileName = "Спецификация"
                            SaveFileDialog1.Filter = "(*.xlsx)|*.xlsx|All files (*.*)|*.*"
                            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                                Try
                                    ' StartForm runs on its own thread during the export, and a
                                    ' failure to start it is ignored so that the export still goes
                                    ' on.
                                    thread1 = New System.Threading.Thread(AddressOf StartForm)
                                    thread1.Start()
                                Catch ex3 As Exception
                                End Try
                                oSheets = oBooks.Sheets(1)
                                ' Deletes row 4 once per step, 397 minus the row count times in
                                ' all. With 10 grid rows that is 387 deletions, and with 397 or
                                ' more rows the loop does not run.
                                For iRow = 400 To DataGridView5.Rows.Count + 4 Step -1
                                    oSheets.Rows(4).Delete()
                                Next
                                Try
                                    For iRow = 0 To DataGridView5.Rows.Count - 1
                                        ' Grid row n goes to sheet row n+3, so grid row 0 lands in
                                        ' row 3.
                                        oSheets.Range("A" + CStr(iRow + 3)).Value = DataGridView5.Item(0, iRow).Value
                                        oSheets.Range("B" + CStr(iRow + 3)).Value = DataGridView5.Item(1, iRow).Value
                                        ' A yellow background in grid column 1 becomes a bold font
                                        ' in column B, carrying the grid's highlighting into the
                                        ' file.
                                        If DataGridView5.Item(1, iRow).Style.BackColor = Color.Yellow Then
                                            oSheets.Range("B" + CStr(iRow + 3)).Font.Bold = True
                                        End If
                                        oSheets.Range("C" + CStr(iRow + 3)).Value = DataGridView5.Item(2, iRow).Value
                                        ' Column D takes grid column 9, while grid columns 3 to 7
                                        ' fill E to I, so grid column 8 is not exported.
                                        oSheets.Range("D" + CStr(iRow + 3)).Value = DataGridView5.Item(9, iRow).Value
                                        oSheets.Range("E" + CStr(iRow + 3)).Value = DataGridView5.Item(3, iRow).Value
                                        oSheets.Range("F" + CStr(iRow + 3)).Value = DataGridView5.Item(4, iRow).Value
                                        oSheets.Range("G" + CStr(iRow + 3)).Value = DataGridView5.Item(5, iRow).Value
                                        oSheets.Range("H" + CStr(iRow + 3)).Value = DataGridView5.Item(6, iRow).Value
                                        oSheets.Range("I" + CStr(iRow + 3)).Value = DataGridView5.Item(7, iRow).Value


                                    Next
                                Catch ex As Exception
                                    Throw
                                End Try

                                ' SaveAs writes to the path from the dialog, so the workbook now
                                ' points at that file and not the template.
                                oBooks.SaveAs(SaveFileDialog1.FileName) 'Сохраняем книгу под новым именем.
                                oBooks.Activate
                                oExcel.Visible = True

                                Try
                                    ' Called before the confirmation box, so whatever StartForm
                                    ' shows is gone by then, and failures are ignored.
                                    thread1.Abort()
                                Catch ex4 As Exception
                                End Try
                                MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Сообщение")
                            Else
                                ' On a cancelled save dialog the unsaved workbook is closed, and
                                ' Excel is quit only if this handler started it.
                                oBooks.Close()
                                oExcel.Visible = True
                                If nomerst = 1 Then
                                    oExcel.Quit
                                End If
                            End If
                        Catch ex2 As Exception
                            ' Any failure while filling or saving lands here.
                            MsgBox("Программа не может СФОРМИРОВАТЬ СПЕЦИФИКАЦИЮ!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                            Try
                                ' Excel is made visible again so that the instance hidden earlier
                                ' can be seen, and a failure while doing so is ignored.
                                oExcel.Visible = True
                            Catch ex5 As Exception
                            End Try
                        End Try
                    End If
                End If
            Catch ex1 As Exception
            End Try
        Else
            ' Same flow as the DataGridView5 branch, with a different default file name and extra
            ' columns added after the standard ones.
            If DataGridView500.RowCount = 0 Then
                MsgBox("Заполните СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
            Else
                Dim Mesage, Title As String
                Dim Style As MsgBoxStyle
                Dim Response As MsgBoxResult
                Dim oExcel As Object, nomerst As Integer
                Dim oBooks As Object
                Dim oSheets As Object
                nomerst = 0
                Mesage = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в Excel???"
                Style = vbYesNoCancel
                Title = "Сообщение"
                Response = MsgBox(Mesage, Style + vbQuestion + TopMostMsg, Title)
                If Response = vbNo Or Response = vbCancel Or Response = vbAbort Or Response = vbIgnore Then 'Программа определяет выбор пользователя.
                Else
                    Try
                        ' Same template lookup order as above: the put prefix first, then the
                        ' Файлы folder.
                        If IO.File.Exists(put & "Спецификация.xlsx") = True Then 'ищем шаблон
                            Try
                                oExcel = GetObject(, "Excel.Application")
                            Catch e1 As Exception
                                oExcel = CreateObject("Excel.Application")
                                ' Marks an Excel started here, so that only that instance is quit
                                ' on error or on cancel.
                                nomerst = 1
                            End Try
                            oBooks = oExcel.Workbooks.Open(put & "Спецификация.xlsx", [ReadOnly]:=1)
                        Else 'ищем сохранненый шаблон
                            If IO.File.Exists(Application.StartupPath & "\Файлы\" & "Спецификация.xlsx") = True Then
                                Try
                                    oExcel = GetObject(, "Excel.Application")
                                Catch e2 As Exception
                                    oExcel = CreateObject("Excel.Application")
                                    nomerst = 1
                                End Try
                                oBooks = oExcel.Workbooks.Open(Application.StartupPath & "\Файлы\" & "Спецификация.xlsx", [ReadOnly]:=1)
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                                GoTo Konec
                            End If
                        End If
                    Catch e3 As Exception
                        MsgBox("Программа не может ОТКРЫТЬ EXCEL!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                        If nomerst = 1 Then
                            oExcel.Quit
                        End If
                        GoTo Konec
                    End Try
                    ' Sits outside any Try in this branch, unlike the later steps whose errors go
                    ' to the ex2 handler.
                    oExcel.Visible = False 'делаем объект невидимым
                    Try
                        ' Only the suggested file name differs from the first branch. The user can
                        ' still change it in the dialog.
                        SaveFileDialog1.FileName = "Спецификация поопорная"
                        SaveFileDialog1.Filter = "(*.xlsx)|*.xlsx|All files (*.*)|*.*"
                        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                            Try
                                thread1 = New System.Threading.Thread(AddressOf StartForm)
                                thread1.Start()
                            Catch ex3 As Exception
                            End Try

                            oSheets = oBooks.Sheets(1)
                            ' Same trimming as in the first branch: row 4 is deleted 397 minus the
                            ' row count times.
                            For iRow = 400 To DataGridView500.Rows.Count + 4 Step -1
                                oSheets.Rows(4).Delete()
                            Next
                            Try
                                ' Same column mapping as the first branch: grid columns 0 to 2 go
                                ' to A to C, 9 to D, and 3 to 7 to E to I.
                                For iRow = 0 To DataGridView500.Rows.Count - 1
                                    oSheets.Range("A" + CStr(iRow + 3)).Value = DataGridView500.Item(0, iRow).Value
                                    oSheets.Range("B" + CStr(iRow + 3)).Value = DataGridView500.Item(1, iRow).Value
                                    If DataGridView500.Item(1, iRow).Style.BackColor = Color.Yellow Then
                                        oSheets.Range("B" + CStr(iRow + 3)).Font.Bold = True
                                    End If
                                    oSheets.Range("C" + CStr(iRow + 3)).Value = DataGridView500.Item(2, iRow).Value
                                    oSheets.Range("D" + CStr(iRow + 3)).Value = DataGridView500.Item(9, iRow).Value
                                    oSheets.Range("E" + CStr(iRow + 3)).Value = DataGridView500.Item(3, iRow).Value
                                    oSheets.Range("F" + CStr(iRow + 3)).Value = DataGridView500.Item(4, iRow).Value
                                    oSheets.Range("G" + CStr(iRow + 3)).Value = DataGridView500.Item(5, iRow).Value
                                    oSheets.Range("H" + CStr(iRow + 3)).Value = DataGridView500.Item(6, iRow).Value
                                    oSheets.Range("I" + CStr(iRow + 3)).Value = DataGridView500.Item(7, iRow).Value


                                Next
                            Catch ex As Exception
                                Throw
                            End Try

                            Try
                                ' Grid columns from index 13 onward go to sheet column index minus
                                ' 3, so column 13 lands in column 10 (J). Each header goes to row
                                ' 1, and values go to rows from 3, in line with the main columns.
                                For sun = 13 To DataGridView500.ColumnCount - 1
                                    oSheets.Cells(1, sun - 3) = DataGridView500.Columns(sun).HeaderText
                                    For iRow = 0 To DataGridView500.Rows.Count - 1
                                        ' Any failure in this loop is caught and ignored, and the
                                        ' save below still happens.
                                        oSheets.Cells(iRow + 3, sun - 3) = DataGridView500.Item(sun, iRow).Value
                                    Next
                                Next
                            Catch ex As Exception
                            End Try
                            ' Only this branch renames the sheet before saving.
                            oSheets.Name = "Поопорная спецификация"
                            ' Saves to the path chosen in the dialog, leaving the read-only
                            ' template untouched.
                            oBooks.SaveAs(SaveFileDialog1.FileName) 'Сохраняем книгу под новым именем.
                            oBooks.Activate
                            oExcel.Visible = True

                            Try
                                ' Ends the StartForm thread before the success box appears, and
                                ' any failure to abort it is ignored.
                                thread1.Abort()
                            Catch ex4 As Exception
                            End Try
                            MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Сообщение")
                        Else
                            ' A cancelled save dialog closes the unsaved workbook and quits Excel
                            ' only when nomerst shows that this handler started it.
                            oBooks.Close()
                            oExcel.Visible = True
                            If nomerst = 1 Then
                                oExcel.Quit
                            End If
                        End If
                    Catch ex2 As Exception
                        ' Errors from filling or saving, including the one thrown again at 204,
                        ' end here with an error box.
                        MsgBox("Программа не может СФОРМИРОВАТЬ СПЕЦИФИКАЦИЮ!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                        Try
                            oExcel.Visible = True
                        Catch ex5 As Exception
                        End Try
                    End Try
                End If
            End If
        End If
' Every GoTo in the handler jumps here, and the normal end of both branches falls through to it.
Konec:
        Try
            ' thread1 may be Nothing if no thread was ever started, and the resulting exception is
            ' caught, like any other failure of Abort.
            thread1.Abort()
        Catch ex1 As Exception
        End Try
    End Sub
End Class
