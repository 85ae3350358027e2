' Exports either the general specification or the work-volume statement to PDF, depending on which
' tab of TabControl1 is selected. Both branches follow the same path. Each checks that its source
' grid has rows and asks the user to confirm. It then opens a Word template, from the put folder
' or else from the Файлы folder beside the executable, and rewrites the template's first table
' from the grid. Finally it passes the document to Form1.SHTAMPZapoln, exports it with
' ExportAsFixedFormat and closes it without saving. While the table is filled and exported,
' StartForm runs on thread1, and thread1 is aborted afterwards. Word is reached by late binding
' through Object variables, so member names are resolved only at run time.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports Microsoft.Office.Interop
Imports System.Management
Imports System.Linq
Imports Newtonsoft.Json
Imports SpreadsheetLight
Imports OfficeOpenXml
Imports System.Threading
Imports System.Media
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Point = System.Drawing.Point
Imports DocumentFormat.OpenXml.Spreadsheet
Imports SpreadsheetLight.Drawing
Imports Spire.Doc.Fields
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        ' An exception not handled inside is swallowed by this outer Catch, and the thread1 abort
        ' at the end still runs; an Exit Sub inside skips that final abort.
        Try
            ' Index 1 is the second tab; every other tab, including the first, takes the
            ' work-volume branch below.
            If TabControl1.SelectedIndex = 1 Then
                Dim oExcel As Object = New Object
                Dim oBook As Object = New Object
                Dim oSheet As Object = New Object
                ' Flag becomes 1 only when this handler had to start its own Word instance; it
                ' later decides whether Quit is called, so a Word session the user already had
                ' open is left running.
                Dim Flag As Integer = 0
                Dim n, s As String
                Dim style As MsgBoxStyle
                Dim response As MsgBoxResult

                ' The check passes when either grid has rows, but only DataGridView5 is written
                ' into the table below.
                If DataGridView5.RowCount = 0 And DataGridView500.RowCount = 0 Then
                    MsgBox("Заполните общую СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If PVidSPEC = 2 Then
                    MsgBox("Поопорную спецификацию можно сохранить только в DWG или Excel!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                ' Define the message, style, and title.
                n = "Вы уверены, что хотите сохранить СПЕЦИФИКАЦИЮ в PDF???"
                style = MsgBoxStyle.YesNoCancel
                s = "Сообщение"
                ' Display the message, style, and title and return the user's
                ' button choice in the response variable
                response = MsgBox(n, style + vbQuestion + TopMostMsg, s)

                ' A Yes/No/Cancel box returns only Yes, No or Cancel, so the export continues only
                ' on Yes.
                If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                Else
                    Try
                        ' A template in the put folder takes precedence over the copy in the Файлы
                        ' folder; with neither present the handler stops before touching Word.
                        If File.Exists(put + "Спецификация.docx") Then
                            Try
                                ' GetObject without a path attaches to a running Word and raises
                                ' when none is running; the Catch then starts a new instance and
                                ' marks it with Flag.
                                oExcel = GetObject(, "Word.Application")
                            Catch ex As Exception
                                oExcel = CreateObject("Word.Application")
                                Flag = 1
                            End Try
                            oBook = oExcel.Documents.Open(put + "Спецификация.docx")
                        Else
                            If File.Exists(Application.StartupPath & "\Файлы\Спецификация.docx") Then
                                Try
                                    oExcel = GetObject(, "Word.Application")
                                Catch ex As Exception
                                    oExcel = CreateObject("Word.Application")
                                    Flag = 1
                                End Try
                                oBook = oExcel.Documents.Open(Application.StartupPath & "\Файлы\Спецификация.docx")
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End Try
                    ' Word stays hidden while the table is rewritten; both close paths below set
                    ' Visible back to True.
                    oExcel.Visible = False

                    Try
                        SaveFileDialog1.FileName = "Спецификация"
                        SaveFileDialog1.Filter = "(*.pdf)|*.pdf|All files (*.*)|*.*"
                        ' Cancelling the dialog still closes the template unsaved and quits Word
                        ' if this handler started it.
                        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Try
                                ' A failure to start the StartForm thread is ignored, so the
                                ' export proceeds regardless.
                                thread1 = New System.Threading.Thread(AddressOf StartForm)
                                thread1.Start()
                            Catch ex As Exception
                            End Try

                            Try

                                ' The first pass deletes row 1. After that, the reset plus Next
                                ' leave sh at 2, so row 2 is deleted on each pass. This goes on
                                ' until one row is left and Rows.Item(2) raises, and the empty
                                ' Catch ends the loop. The For limit is fixed at the start, so the
                                ' loop does not stop on the count. The surviving row becomes the
                                ' first row written below.
                                oSheet = oBook.Tables(1)
                                For sh = 1 To oSheet.Rows.Count
                                    oSheet.Rows.Item(sh).Delete()
                                    sh = 1
                                Next

                            Catch ex As Exception
                            End Try

                            Try
                                ' Grid columns map to table columns 1 to 9 in the order 0, 1, 2,
                                ' 9, 3, 4, 5, 6, 7, so grid column 9 lands in table column 4. Grid
                                ' row k goes to table row k + 1.
                                For sh = 0 To DataGridView5.Rows.Count - 1
                                    oSheet.Cell(sh + 1, 1).Range().Text = DataGridView5(0, sh).Value
                                    oSheet.Cell(sh + 1, 2).Range().Text = DataGridView5(1, sh).Value
                                    oSheet.Cell(sh + 1, 3).Range().Text = DataGridView5(2, sh).Value
                                    oSheet.Cell(sh + 1, 4).Range().Text = DataGridView5(9, sh).Value
                                    oSheet.Cell(sh + 1, 5).Range().Text = DataGridView5(3, sh).Value
                                    oSheet.Cell(sh + 1, 6).Range().Text = DataGridView5(4, sh).Value
                                    oSheet.Cell(sh + 1, 7).Range().Text = DataGridView5(5, sh).Value
                                    oSheet.Cell(sh + 1, 8).Range().Text = DataGridView5(6, sh).Value
                                    oSheet.Cell(sh + 1, 9).Range().Text = DataGridView5(7, sh).Value
                                    ' A row is added after every grid row but the last, so the
                                    ' table ends with no blank row; for 3 grid rows the one kept
                                    ' row plus 2 added gives 3.
                                    If sh <> DataGridView5.Rows.Count - 1 Then
                                        oSheet.Rows.Add()
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            Try
                                ' Any failure in SHTAMPZapoln is ignored, and the document is
                                ' exported without it.
                                My.Forms.Form1.SHTAMPZapoln(oBook, 1)
                            Catch ex As Exception
                            End Try
                            Try
                                ' The third argument is OpenAfterExport, so Word opens the
                                ' finished PDF, as the closing message says. The Finally closes
                                ' the document without saving, so the template file keeps its own
                                ' table for the next run.
                                oBook.ExportAsFixedFormat(SaveFileDialog1.FileName, Word.WdExportFormat.wdExportFormatPDF, True)
                            Finally
                                oBook.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)
                                oExcel.Visible = True
                                If Flag = 1 Then
                                    oExcel.Quit()
                                End If
                            End Try
                            Try
                                ' thread1 is stopped once the export is done. An error from Abort
                                ' is ignored, for example when the thread never started.
                                thread1.Abort()
                            Catch ex As Exception
                            End Try

                            MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                        Else
                            oBook.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)
                            oExcel.Visible = True
                            If Flag = 1 Then
                                oExcel.Quit()
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может СОХРАНИТЬ PDF!!!" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    End Try
                End If
            Else
                ' This branch has the same setup as the specification branch, with DataGridView330
                ' as the only source and no PVidSPEC check.
                Dim oExcel As Object = New Object
                Dim oBook As Object = New Object
                Dim oSheet As Object = New Object
                Dim Flag As Integer = 0
                Dim n, s As String
                Dim style As MsgBoxStyle
                Dim response As MsgBoxResult

                If DataGridView330.RowCount = 0 Then
                    MsgBox("Заполните ведомость объемов работ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                ' Define the message, style, and title.
                n = "Вы уверены, что хотите сохранить ОБЪЁМЫ РАБОТ в PDF???"
                style = MsgBoxStyle.YesNoCancel
                s = "Сообщение"
                ' Display the message, style, and title and return the user's
                ' button choice in the response variable
                response = MsgBox(n, style + vbQuestion + TopMostMsg, s)

                If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                Else
                    Try
                        ' Template lookup follows the same order as the specification branch: the
                        ' put folder first, then the Файлы folder.
                        If File.Exists(put + "Ведомость объемов работ ВЛ.docx") Then
                            Try
                                oExcel = GetObject(, "Word.Application")
                            Catch ex As Exception
                                oExcel = CreateObject("Word.Application")
                                Flag = 1
                            End Try
                            oBook = oExcel.Documents.Open(put + "Ведомость объемов работ ВЛ.docx")
                        Else
                            If File.Exists(Application.StartupPath & "\Файлы\Ведомость объемов работ ВЛ.docx") Then
                                Try
                                    oExcel = GetObject(, "Word.Application")
                                Catch ex As Exception
                                    oExcel = CreateObject("Word.Application")
                                    Flag = 1
                                End Try
                                oBook = oExcel.Documents.Open(Application.StartupPath & "\Файлы\Ведомость объемов работ ВЛ.docx")
                            Else
                                MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Exit Sub
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End Try
                    oExcel.Visible = False

                    Try
                        SaveFileDialog1.FileName = "Ведомость объемов работ"
                        SaveFileDialog1.Filter = "(*.pdf)|*.pdf|All files (*.*)|*.*"
                        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Try
                                thread1 = New System.Threading.Thread(AddressOf StartForm)
                                thread1.Start()
                            Catch ex As Exception
                            End Try

                            Try

                                ' Rows 1 and 2 of this table are kept as headers, and grid row k
                                ' is written to table row k + 3.
                                oSheet = oBook.Tables(1)
                                ' Сначало добавим необходимое количество строк в таблицу
                                For sh = oSheet.Rows.Count - 2 To DataGridView330.Rows.Count
                                    oSheet.Rows.Add()
                                Next
                            Catch ex As Exception
                            End Try
                            Try
                                For sh = 0 To DataGridView330.Rows.Count - 1
                                    ' Grid columns 0, 1, 3, 2, 4 fill table columns 1 to 5, so
                                    ' grid columns 2 and 3 swap places.
                                    oSheet.Cell(sh + 3, 1).Range().Text = DataGridView330(0, sh).Value
                                    oSheet.Cell(sh + 3, 2).Range().Text = DataGridView330(1, sh).Value
                                    ' Alignment 0 is left alignment in Word's paragraph
                                    ' enumeration; it is applied to the second column only.
                                    oSheet.Cell(sh + 3, 2).Range().ParagraphFormat.Alignment = 0
                                    oSheet.Cell(sh + 3, 3).Range().Text = DataGridView330(3, sh).Value
                                    oSheet.Cell(sh + 3, 4).Range().Text = DataGridView330(2, sh).Value
                                    oSheet.Cell(sh + 3, 5).Range().Text = DataGridView330(4, sh).Value
                                Next
                            Catch ex As Exception
                            End Try
                            Try
                                ' Rows are deleted from the bottom up to table row
                                ' DataGridView330.Rows.Count + 3, so 2 header rows plus one per
                                ' grid row remain. In the example above, 13 rows drop to 12. From
                                ' 20 table rows with 10 grid rows, rows 20 to 13 are removed.
                                For i = oSheet.Rows.Count To DataGridView330.Rows.Count + 3 Step -1
                                    oSheet.Rows.Item(i).Delete()
                                Next
                            Catch ex As Exception
                            End Try

                            Try
                                ' A failure here is ignored, as in the specification branch.
                                My.Forms.Form1.SHTAMPZapoln(oBook, 1)
                            Catch ex As Exception
                            End Try
                            Try
                                ' Same export and unsaved close as the specification branch, so
                                ' the statement template on disk keeps its original row count.
                                oBook.ExportAsFixedFormat(SaveFileDialog1.FileName, Word.WdExportFormat.wdExportFormatPDF, True)
                            Finally
                                oBook.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)
                                oExcel.Visible = True
                                If Flag = 1 Then
                                    oExcel.Quit()
                                End If
                            End Try
                            Try
                                thread1.Abort()
                            Catch ex As Exception
                            End Try

                            MsgBox("Ведомость СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                        Else
                            ' Without a chosen file name, nothing is written; the template is
                            ' closed and the Word instance this handler started is quit.
                            oBook.Close(SaveChanges:=Word.WdSaveOptions.wdDoNotSaveChanges)
                            oExcel.Visible = True
                            If Flag = 1 Then
                                oExcel.Quit()
                            End If
                        End If
                    Catch ex As Exception
                        ' This message shows for failures outside the inner Try blocks, such as in
                        ' the dialog; those blocks swallow their own errors.
                        MsgBox("Программа не может СОХРАНИТЬ PDF!!!" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    End Try
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            ' This runs after either branch completes normally or after the outer Catch. When
            ' thread1 was already aborted above, any exception from the repeated call is ignored.
            thread1.Abort()
        Catch ex As Exception
        End Try
    End Sub
End Class
