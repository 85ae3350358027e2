' Exports the specification grid to an Excel workbook built from a template, in one of three
' layouts chosen by VidSPEC. The handler checks that the grid for that layout has rows and asks
' for confirmation. It then finds the template, attaches to a running Excel or starts a new one,
' opens the template read-only and asks where to save. While Thread1 runs StartForm, it trims
' template rows, copies grid cells into the first sheet from row 3 down, saves under the chosen
' name and shows Excel. Early exits jump to Finish, which stops that thread, and ret records
' whether this handler started Excel so that only that instance is quit on cancel or error.
Imports System.Data.SqlServerCe
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Imports System.Management
Imports Microsoft.Office.Interop.Word
Imports DocumentFormat.OpenXml.Presentation
Imports DocumentFormat.OpenXml.Drawing.Diagrams
Imports System.IO
Imports System.Data.SQLite

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' VidSPEC 1 and 2 read DataGridView13 and VidSPEC 3 reads DataGridView130; for any other value
    ''' no branch runs and control falls through to Finish.
    ''' </summary>
    Private Sub ToolStripButton45_Click(sender As Object, e As EventArgs) Handles ToolStripButton45.Click
        ' Any exception that escapes the inner handlers lands in the empty catch at the end, so
        ' the handler stops without a message and still reaches Finish.
        Try
            Dim xlApp As Object, xlWB As Object
            ' ret stays 0 when a running Excel is reused and becomes 1 when CreateObject starts a
            ' new one; the cleanup paths quit Excel only when it is 1, so an Excel session the
            ' user already had open is left running.
            Dim ret As Integer = 0, j As Integer = 0
            ' An empty grid stops the export before Excel is touched.
            If VidSPEC = 1 Or VidSPEC = 2 Then
                If DataGridView13.RowCount = 0 Then
                    MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End If
            End If
            If VidSPEC = 3 Then
                If DataGridView130.RowCount = 0 Then
                    MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End If
            End If

            ' A YesNoCancel box can only return Yes, No or Cancel, so only Yes lets the export
            ' continue.
            Dim otvet As MsgBoxResult = MsgBox("Вы уверены, что хотите СОХРАНИТЬ спецификацию в Excel???", CType(MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, MsgBoxStyle), "Сообщение")
            If otvet = MsgBoxResult.No Or otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then GoTo Finish
            If VidSPEC = 1 Then


                Try
                    ' The template is looked up first under the folder held in put, then under the
                    ' Файлы folder next to the executable; if neither exists the user is told and
                    ' nothing is opened.
                    If IO.File.Exists(put & "Спецификация.xlsx") Then
                        Try
                            ' GetObject with no path attaches to an Excel that is already running
                            ' and throws when there is none, which switches to CreateObject and
                            ' sets ret.
                            xlApp = GetObject(, "Excel.Application")
                        Catch ex As Exception
                            xlApp = CreateObject("Excel.Application")
                            ret = 1
                        End Try
                        ' Opening read-only keeps the template file unchanged; the result reaches
                        ' disk only through SaveAs under the name from the dialog.
                        xlWB = xlApp.Workbooks.Open(put & "Спецификация.xlsx", ReadOnly:=1)

                    Else
                        If IO.File.Exists(Application.StartupPath & "\Файлы\Спецификация.xlsx") Then

                            Try
                                xlApp = GetObject(, "Excel.Application")
                            Catch ex As Exception
                                xlApp = CreateObject("Excel.Application")
                                ret = 1
                            End Try
                            xlWB = xlApp.Workbooks.Open(Application.StartupPath & "\Файлы\Спецификация.xlsx", ReadOnly:=1)

                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Finish
                        End If
                    End If
                Catch ex As Exception
                    ' If Excel cannot be started or the template cannot be opened, control jumps
                    ' straight to Finish, so xlApp and xlWB are not used afterwards on this path.
                    MsgBox("Программа не может ОТКРЫТЬ EXCEL!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End Try
                ' Excel stays hidden while rows are deleted and cells written, and is shown only
                ' after saving or on cancel.
                xlApp.Visible = False
                Try

                    SaveFileDialog1.FileName = "Спецификация"
                    SaveFileDialog1.Filter = "(*.xlsx)|*.xlsx|All files (*.*)|*.*"

                    If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                        Try
                            ' StartForm runs on its own thread while the sheet is filled; a
                            ' failure to start it is ignored and the export continues without it.
                            ' The thread is aborted after the save and again at Finish.
                            Thread1 = New Threading.Thread(AddressOf StartForm)
                            Thread1.Start()
                        Catch ex As Exception

                        End Try

                        ' SheetsCount holds the first worksheet of the template, not a count; all
                        ' later writes go through it.
                        Dim SheetsCount As Object = xlWB.Sheets(1)

                        ' Row 4 is deleted once per step, 397 − N times for a grid of N rows, and
                        ' the rows below shift up each time. With N = 10 the loop runs from 400
                        ' down to 14 and removes 387 rows; for N above 396 it removes none.
                        For i = 400 To DataGridView13.Rows.Count + 4 Step (-1)
                            SheetsCount.Rows(4).Delete
                        Next

                        Try
                            ' Column J is widened only when grid column 13 is shown, the same test
                            ' the loop below uses before filling J; an error here, such as a
                            ' missing column 13, is ignored.
                            If DataGridView13.Columns(13).Visible = True Then SheetsCount.Range("J2").ColumnWidth = 100
                        Catch ex As Exception

                        End Try


                        ' Any failure inside this loop stops the filling and is passed on, so a
                        ' partly filled workbook is not saved.
                        Try
                            ' Grid row j goes to sheet row j + 3, so row 0 lands in row 3. Columns
                            ' are mapped out of order: grid columns 0, 1 and 2 go to A to C,
                            ' column 9 goes to D, and columns 3 to 7 go to E to I.
                            For j = 0 To DataGridView13.Rows.Count - 1
                                SheetsCount.Range("A" & j + 3).Value = DataGridView13.Item(0, j).Value
                                SheetsCount.Range("B" & j + 3).Value = DataGridView13.Item(1, j).Value
                                ' A yellow background on the grid's second cell makes the name in
                                ' column B bold.
                                If DataGridView13.Item(1, j).Style.BackColor = Color.Yellow Then SheetsCount.Range("B" & j + 3).Font.Bold = True
                                SheetsCount.Range("C" & j + 3).Value = DataGridView13.Item(2, j).Value
                                SheetsCount.Range("D" & j + 3).Value = DataGridView13.Item(9, j).Value
                                SheetsCount.Range("E" & j + 3).Value = DataGridView13.Item(3, j).Value
                                SheetsCount.Range("F" & j + 3).Value = DataGridView13.Item(4, j).Value
                                ' When the tooltip of grid column 5 contains "резерв", the tooltip
                                ' text is added on a new line below the cell value, inside the
                                ' same Excel cell.
                                If DataGridView13.Item(5, j).ToolTipText.Contains("резерв") Then
                                    SheetsCount.Range("G" & j + 3).Value = DataGridView13.Item(5, j).Value + vbCrLf + DataGridView13.Item(5, j).ToolTipText
                                Else
                                    SheetsCount.Range("G" & j + 3).Value = DataGridView13.Item(5, j).Value
                                End If

                                SheetsCount.Range("H" & j + 3).Value = DataGridView13.Item(6, j).Value
                                SheetsCount.Range("I" & j + 3).Value = DataGridView13.Item(7, j).Value
                                If DataGridView13.Columns(13).Visible = True Then
                                    SheetsCount.Range("J" & j + 3).Value = DataGridView13.Item(13, j).Value
                                End If
                            Next
                        Catch ex As Exception
                            Throw

                        End Try


                        ' SaveAs writes the filled workbook to the chosen path; the workbook then
                        ' stays open and visible for the user instead of being closed.
                        xlWB.SaveAs(SaveFileDialog1.FileName)
                        xlWB.Activate()
                        xlApp.Visible = True
                        Try
                            ' The thread is stopped before the success message; if it was never
                            ' created or has already ended, the exception is ignored.
                            Thread1.Abort()
                        Catch ex As Exception

                        End Try

                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ' When the save dialog is cancelled, the unchanged template is closed,
                        ' Excel is made visible again and is quit only if this handler started it.
                        xlWB.Close()
                        xlApp.Visible = True
                        If ret = 1 Then
                            xlApp.Quit()
                        End If
                    End If
                Catch ex As Exception
                    ' Reached from any failure after the dialog, including the rethrows in the
                    ' fill loops. The workbook is closed without saving, so the half-filled copy
                    ' is discarded, and any error during this cleanup is ignored.
                    MsgBox("Программа не может СФОРМИРОВАТЬ спецификацию!!!" & vbCrLf & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Try
                        xlWB.Close(False)
                        xlApp.Visible = True
                        If ret = 1 Then
                            xlApp.Quit()
                        End If
                    Catch ex2 As Exception

                    End Try
                End Try

            End If
            ' Same steps as the first layout with the same grid, but with a different default file
            ' name, no J column and an extra mark for rows whose first cell is green.
            If VidSPEC = 2 Then


                Try
                    If IO.File.Exists(put & "Спецификация.xlsx") Then
                        Try
                            xlApp = GetObject(, "Excel.Application")
                        Catch ex As Exception
                            xlApp = CreateObject("Excel.Application")
                            ret = 1
                        End Try
                        xlWB = xlApp.Workbooks.Open(put & "Спецификация.xlsx", ReadOnly:=1)

                    Else
                        If IO.File.Exists(Application.StartupPath & "\Файлы\Спецификация.xlsx") Then

                            Try
                                xlApp = GetObject(, "Excel.Application")
                            Catch ex As Exception
                                xlApp = CreateObject("Excel.Application")
                                ret = 1
                            End Try
                            xlWB = xlApp.Workbooks.Open(Application.StartupPath & "\Файлы\Спецификация.xlsx", ReadOnly:=1)

                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Finish
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может ОТКРЫТЬ EXCEL!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End Try
                xlApp.Visible = False
                Try

                    ' The second and third layouts suggest the same default file name; the filter
                    ' still lets the user pick any extension.
                    SaveFileDialog1.FileName = "Спецификация поопорная"
                    SaveFileDialog1.Filter = "(*.xlsx)|*.xlsx|All files (*.*)|*.*"

                    If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                        Try
                            Thread1 = New Threading.Thread(AddressOf StartForm)
                            Thread1.Start()
                        Catch ex As Exception

                        End Try

                        Dim SheetsCount As Object = xlWB.Sheets(1)

                        For i = 400 To DataGridView13.Rows.Count + 4 Step (-1)
                            SheetsCount.Rows(4).Delete
                        Next

                        Try
                            For j = 0 To DataGridView13.Rows.Count - 1
                                SheetsCount.Range("A" & j + 3).Value = DataGridView13.Item(0, j).Value
                                SheetsCount.Range("B" & j + 3).Value = DataGridView13.Item(1, j).Value
                                If DataGridView13.Item(1, j).Style.BackColor = Color.Yellow Then SheetsCount.Range("B" & j + 3).Font.Bold = True
                                ' A green first cell makes the name in column B bold and
                                ' underlined, in addition to the yellow bold rule above.
                                If DataGridView13.Item(0, j).Style.BackColor = Color.Green Then
                                    SheetsCount.Range("B" & j + 3).Font.Bold = True
                                    SheetsCount.Range("B" & j + 3).Font.Underline = True
                                End If
                                SheetsCount.Range("C" & j + 3).Value = DataGridView13.Item(2, j).Value
                                SheetsCount.Range("D" & j + 3).Value = DataGridView13.Item(9, j).Value
                                SheetsCount.Range("E" & j + 3).Value = DataGridView13.Item(3, j).Value
                                SheetsCount.Range("F" & j + 3).Value = DataGridView13.Item(4, j).Value
                                SheetsCount.Range("G" & j + 3).Value = DataGridView13.Item(5, j).Value
                                SheetsCount.Range("H" & j + 3).Value = DataGridView13.Item(6, j).Value
                                SheetsCount.Range("I" & j + 3).Value = DataGridView13.Item(7, j).Value

                            Next
                        Catch ex As Exception
                            Throw

                        End Try



                        xlWB.SaveAs(SaveFileDialog1.FileName)
                        xlWB.Activate()
                        xlApp.Visible = True
                        Try
                            Thread1.Abort()
                        Catch ex As Exception

                        End Try

                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        xlWB.Close()
                        xlApp.Visible = True
                        If ret = 1 Then
                            xlApp.Quit()
                        End If

                    End If
                Catch ex As Exception
                    MsgBox("Программа не может СФОРМИРОВАТЬ спецификацию!!!" & vbCrLf & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Try
                        xlWB.Close(False)
                        xlApp.Visible = True
                        If ret = 1 Then
                            xlApp.Quit()
                        End If
                    Catch ex2 As Exception

                    End Try
                End Try

            End If
            If VidSPEC = 3 Then


                Try
                    If IO.File.Exists(put & "Спецификация.xlsx") Then
                        Try
                            xlApp = GetObject(, "Excel.Application")
                        Catch ex As Exception
                            xlApp = CreateObject("Excel.Application")
                            ret = 1
                        End Try
                        xlWB = xlApp.Workbooks.Open(put & "Спецификация.xlsx", ReadOnly:=1)

                    Else
                        If IO.File.Exists(Application.StartupPath & "\Файлы\Спецификация.xlsx") Then

                            Try
                                xlApp = GetObject(, "Excel.Application")
                            Catch ex As Exception
                                xlApp = CreateObject("Excel.Application")
                                ret = 1
                            End Try
                            xlWB = xlApp.Workbooks.Open(Application.StartupPath & "\Файлы\Спецификация.xlsx", ReadOnly:=1)

                        Else
                            MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo Finish
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может ОТКРЫТЬ EXCEL!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo Finish
                End Try
                xlApp.Visible = False
                Try

                    SaveFileDialog1.FileName = "Спецификация поопорная"
                    SaveFileDialog1.Filter = "(*.xlsx)|*.xlsx|All files (*.*)|*.*"

                    If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                        Try
                            Thread1 = New Threading.Thread(AddressOf StartForm)
                            Thread1.Start()
                        Catch ex As Exception

                        End Try

                        Dim SheetsCount As Object = xlWB.Sheets(1)

                        ' The number of rows trimmed follows the row count of DataGridView130, the
                        ' grid this layout actually exports.
                        For i = 400 To DataGridView130.Rows.Count + 4 Step (-1)
                            SheetsCount.Rows(4).Delete
                        Next
                        Try
                            For j = 0 To DataGridView130.Rows.Count - 1
                                SheetsCount.Range("A" & j + 3).Value = DataGridView130.Item(0, j).Value
                                SheetsCount.Range("B" & j + 3).Value = DataGridView130.Item(1, j).Value
                                If DataGridView130.Item(1, j).Style.BackColor = Color.Yellow Then SheetsCount.Range("B" & j + 3).Font.Bold = True
                                SheetsCount.Range("C" & j + 3).Value = DataGridView130.Item(2, j).Value
                                SheetsCount.Range("D" & j + 3).Value = DataGridView130.Item(9, j).Value
                                SheetsCount.Range("E" & j + 3).Value = DataGridView130.Item(3, j).Value
                                SheetsCount.Range("F" & j + 3).Value = DataGridView130.Item(4, j).Value
                                SheetsCount.Range("G" & j + 3).Value = DataGridView130.Item(5, j).Value
                                SheetsCount.Range("H" & j + 3).Value = DataGridView130.Item(6, j).Value
                                SheetsCount.Range("I" & j + 3).Value = DataGridView130.Item(7, j).Value

                            Next
                        Catch ex As Exception
                            Throw

                        End Try

                        Try

                            ' Grid column k goes to sheet column k − 3, so column 13 lands in J
                            ' (10); with 16 grid columns, columns 13, 14 and 15 fill J, K and L.
                            ' Headers go to row 1 and values start at row 3, like the fixed
                            ' columns.
                            For k = 13 To DataGridView130.ColumnCount - 1

                                SheetsCount.Cells(1, k - 3) = DataGridView130.Columns(k).HeaderText

                                For j5 = 0 To DataGridView130.Rows.Count - 1
                                    SheetsCount.Cells(j5 + 3, k - 3) = DataGridView130.Item(k, j5).Value
                                Next

                            Next
                        Catch ex As Exception
                            Throw

                        End Try

                        ' The sheet is renamed before saving, so the saved file carries the new
                        ' sheet name while the template on disk keeps its own.
                        SheetsCount.Name = "Поопорная спецификация"


                        xlWB.SaveAs(SaveFileDialog1.FileName)
                        xlWB.Activate()
                        xlApp.Visible = True
                        Try
                            Thread1.Abort()
                        Catch ex As Exception

                        End Try

                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        xlWB.Close()
                        xlApp.Visible = True
                        If ret = 1 Then
                            xlApp.Quit()
                        End If
                    End If
                Catch ex As Exception
                    MsgBox("Программа не может СФОРМИРОВАТЬ спецификацию!!!" & vbCrLf & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Try
                        xlWB.Close(False)
                        xlApp.Visible = True
                        If ret = 1 Then
                            xlApp.Quit()
                        End If
                    Catch ex2 As Exception

                    End Try
                End Try

            End If
        Catch ex As Exception

        End Try
' Every early exit jumps here. Aborting Thread1 again covers paths that started it but never
' reached the abort after saving, and the catch absorbs the case where it was never started.
Finish:
        Try
            Thread1.Abort()
        Catch ex As Exception

        End Try
    End Sub

End Class
