' Exports the rows of the specification grid DataGridView13 into a Word template and saves the
' result as a .docx file the user picks. Word is driven by late-bound COM automation. An already
' running Word instance is reused if one exists; otherwise a new one is created and flagged in k,
' so only an instance started here is ever quit. StartForm runs on thread1 while the table is
' filled, and thread1 is aborted at the Finish label, which every exit path reaches.
Imports System.Data.OleDb
Imports System.Threading
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Math
Imports Newtonsoft
Imports System.Security.Permissions
Imports System.Drawing.Printing
Imports System.Drawing
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports DocumentFormat.OpenXml.Wordprocessing

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

#Region "СПЕЦИФИКАЦИЯ"

    Private Sub ToolStripButton18_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton18.Click
        Try

            Dim oWord, oDoc, oTable As New Object
            Dim cell

            ' Set to 1 only when this method created the Word instance, so the cancel and failure
            ' paths quit Word only in that case.
            Dim k As Integer = 0

            '------------------------------------------------------------

            If DataGridView13.RowCount = 0 Then
                MsgBox("Заполни общую СПЕЦИЦИФИКАЦИЮ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                Exit Try
            End If

            Dim msgText As String = "Вы уверены, что хотите СОХРАНИТЬ спецификацию в Word???"
            Dim msgTitle As String
            Dim msgButtons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            msgTitle = "Сообщение"
            ' The value 32 adds the question icon to the Yes/No/Cancel buttons.
            Dim answer As MsgBoxResult = MsgBox(msgText, msgButtons + 32 + TopMostMsg, msgTitle)

            ' Only Yes continues; every other answer leaves the outer Try, which still falls
            ' through to Finish.
            If answer = MsgBoxResult.No _
                  Or answer = MsgBoxResult.Cancel _
                   Or answer = MsgBoxResult.Abort _
                      Or answer = MsgBoxResult.Ignore Then
                Exit Try
            End If

            Try

                ' The template at the path held in put takes priority; the copy under the startup
                ' folder's Файлы subfolder is the fallback.
                If IO.File.Exists(put + "Спецификация.docx") Then

                    Try
                        ' GetObject without a path attaches to a running Word instance and throws
                        ' if none exists, which triggers CreateObject below.
                        oWord = GetObject(, "Word.Application")
                    Catch ex As Exception
                        oWord = CreateObject("Word.Application")
                        k = 1
                    End Try

                    oDoc = oWord.Documents.Open(put + "Спецификация.docx")

                Else
                    If IO.File.Exists(Application.StartupPath + "\Файлы\Спецификация.docx") Then

                        Try
                            oWord = GetObject(, "Word.Application")
                        Catch ex As Exception
                            oWord = CreateObject("Word.Application")
                            k = 1
                        End Try

                        oDoc = oWord.Documents.Open(Application.StartupPath + "\Файлы\Спецификация.docx")

                    Else
                        MsgBox("ШАБЛОН отсутствуют!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Finish
                    End If
                End If

            Catch ex As Exception
                MsgBox("Программа не может ОТКРЫТЬ WORD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Finish
            End Try

            ' Word stays hidden while the table is rebuilt and is shown only after saving.
            oWord.Visible = False

            Try
                With SaveFileDialog1
                    .FileName = "Спецификация"
                    .Filter = "(*.docx)|*.docx|All files (*.*)|*.*"

                    If .ShowDialog = Windows.Forms.DialogResult.OK Then


                        Try
                            ' StartForm runs on its own thread during the export; a failure to
                            ' start it is ignored, and the Abort calls below also swallow errors.
                            thread1 = New System.Threading.Thread(AddressOf StartForm)
                            thread1.Start()
                        Catch ex As Exception

                        End Try

                        Try

                            ' Any error while clearing the existing rows of the first table is
                            ' swallowed, so filling proceeds.
                            oTable = oDoc.Tables(1)

                            For r = 1 To oTable.Rows.Count
                                oTable.Rows.Item(r).Delete()
                                r = 1
                            Next

                        Catch ex As Exception
                        End Try

                        Dim stmp As Integer
                        ' The column count is captured so that blank rows can later be merged
                        ' across the full table width.
                        stmp = oTable.Columns.Count

                        Try

                            ' Grid row rr goes to table row rr+1. Table column 4 takes grid column
                            ' 9, and table column 9 takes grid column 13 if that column is
                            ' visible, otherwise grid column 7.
                            For rr As Integer = 0 To DataGridView13.Rows.Count - 1

                                oTable.Cell(rr + 1, 1).Range.Text = DataGridView13.Item(0, rr).Value()
                                oTable.Cell(rr + 1, 2).Range.Text = DataGridView13.Item(1, rr).Value()
                                oTable.Cell(rr + 1, 3).Range.Text = DataGridView13.Item(2, rr).Value()
                                oTable.Cell(rr + 1, 4).Range.Text = DataGridView13.Item(9, rr).Value()
                                oTable.Cell(rr + 1, 5).Range.Text = DataGridView13.Item(3, rr).Value()
                                oTable.Cell(rr + 1, 6).Range.Text = DataGridView13.Item(4, rr).Value()
                                ' When the tooltip of grid column 5 mentions "резерв", the tooltip
                                ' text is written on a new line under the value.
                                If DataGridView13.Item(5, rr).ToolTipText.Contains("резерв") Then
                                    oTable.Cell(rr + 1, 7).Range.Text = DataGridView13.Item(5, rr).Value() + vbCrLf + DataGridView13.Item(5, rr).ToolTipText
                                Else
                                    oTable.Cell(rr + 1, 7).Range.Text = DataGridView13.Item(5, rr).Value()
                                End If
                                oTable.Cell(rr + 1, 8).Range.Text = DataGridView13.Item(6, rr).Value()
                                If DataGridView13.Columns(13).Visible = True Then
                                    oTable.Cell(rr + 1, 9).Range.Text = DataGridView13.Item(13, rr).Value()
                                Else
                                    oTable.Cell(rr + 1, 9).Range.Text = DataGridView13.Item(7, rr).Value()
                                End If

                                ' A table row is added only between grid rows, so three grid rows
                                ' cause two Add calls and no trailing empty row.
                                If rr <> DataGridView13.Rows.Count - 1 Then
                                    oTable.Rows.Add()
                                End If

                            Next

                        Catch ex As Exception
                            ' Rethrowing sends control to the outer Catch, which closes the
                            ' document without saving.
                            Throw
                        End Try

                        Try
                            For I = 3 To oTable.Rows.Count - 1
                                ' An empty Word cell holds only the end-of-cell marker, Chr(13)
                                ' followed by Chr(7). Rows from 3 up to the second-to-last whose
                                ' first cell is empty are merged into one cell spanning stmp
                                ' columns.
                                If oTable.Cell(I, 1).Range.Text = Chr(13) & Chr(7) Or oTable.Cell(I, 1).Range.Text = "" Then
                                    cell = oTable.Cell(I, 1)
                                    cell.Merge(oTable.Cell(I, stmp))
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        Try
                            ' The open document is passed to Form1.SHTAMPZapoln with argument 1;
                            ' any failure there is ignored, so saving still happens.
                            Form1.SHTAMPZapoln(oDoc, 1)
                        Catch ex As Exception

                        End Try

                        ' The document is saved to the dialog's chosen path, leaving the template
                        ' file unchanged.
                        oDoc.SaveAs(.FileName)


                        oDoc.Activate()
                        oWord.Visible = True

                        Try
                            thread1.Abort()
                        Catch ex As Exception

                        End Try

                        MsgBox("Спецификация СФОРМИРОВАНА и открыта!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")

                    Else
                        ' On cancel, the opened template is closed, and Word is made visible or
                        ' quit depending on k.
                        oDoc.Close()
                        oWord.Visible = True
                        If k = 1 Then oWord.Quit()
                    End If

                End With
            Catch ex As Exception
                Try
                    ' Argument 0 closes the document without saving the partly filled table.
                    oDoc.Close(0)
                    oWord.Visible = True
                    If k = 1 Then oWord.Quit()
                Catch ex2 As Exception
                End Try
                MsgBox("Спецификация НЕ СФОРМИРОВАНА!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
            End Try

        Catch ex As Exception

        End Try

Finish:
        Try
            ' Reached on every path, including early exits; if thread1 was never started, the
            ' resulting exception is swallowed.
            thread1.Abort()
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
