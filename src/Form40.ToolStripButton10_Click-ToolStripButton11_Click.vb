' Two toolbar handlers of Form40 work on the sheet list in DataGridView1. The first runs six
' checks over every ticked row. Each check reads that row's stored attributes from massiv at the
' grid row's index and compares them with the cipher, title, book and stage fields on Form10. Each
' check gathers the failing sheet names from the "Лист" cell in its own array with its own
' counter. The counters then size a report grid on Отчет, which gets a numbered, highlighted
' header per check followed by that check's sheets. The second handler opens Бланк_изменений
' beside the mouse pointer, and both handlers refuse to run on an empty list.
Imports System.Data.OleDb
Imports iTextSharp.text.pdf
Imports iTextSharp.text.pdf.parser
Imports System.Data.SqlServerCe
Partial Public Class Form40
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' &amp;H1000 is the same bit as MsgBoxStyle.SystemModal, so the confirmation prompt gets the
    ''' same system-modal style that the other message boxes here request by name.
    ''' </summary>
    Private Const TopMostMsg As Integer = &H1000
    ''' <summary>
    ''' After confirmation, checks every ticked sheet and fills and shows the report. Answering No
    ''' or Cancel leaves everything untouched, and when no ticked sheet fails any check, only a
    ''' message box appears.
    ''' </summary>
    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        ' Stops before the prompt when the grid has no rows at all. A grid with rows but none
        ' ticked still reaches the checks and ends in the no-errors message.
        If DataGridView1.RowCount = 0 Then : MsgBox("Список листов ПУСТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub : End If
        Dim result As MsgBoxResult
        result = MsgBox("Вы уверены, что хотитете проверить ПРОЕКТ?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
        If result = MsgBoxResult.Yes Then
            Try
                Dim MyRow As DataGridViewRow = Nothing
                ' There are six result arrays, one per check, each with its own counter. Indexes 0
                ' to 10000 give room for 10001 sheet names; an entry past that throws inside the
                ' check's Try, so further failures of that check are dropped without notice.
                Dim massiv1(10000) As String
                Dim e1 = 0
                Dim massiv2(10000) As String
                Dim e2 = 0
                Dim massiv3(10000) As String
                Dim e3 = 0
                Dim massiv4(10000) As String
                Dim e4 = 0
                Dim massiv5(10000) As String
                Dim e5 = 0
                Dim massiv6(10000) As String 'Листы без номеров на чертежах
                Dim e6 = 0
                Try
                    ' Clearing the current cell ends any edit in progress, so a checkbox the user
                    ' has just clicked is read with its new value. A failure here is ignored.
                    DataGridView1.CurrentCell = Nothing
                Catch ex As Exception

                End Try
                ' massiv is read by the grid row's index, so its first dimension must follow the
                ' grid's current row order. Sorting the grid without reordering massiv would pair
                ' sheets with another row's data.
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    MyRow = DataGridView1.Rows(i)
                    ' Only ticked rows are checked. Each of the six checks below has its own Try
                    ' with an empty Catch, so an exception ends only that check for that row and
                    ' keeps any entry it already added. One example is a Nothing value in massiv
                    ' reaching Contains or Substring. The remaining checks for the row still run.
                    If MyRow.Cells("CHECK").Value = True Then
                        Try
                            ' This is the cipher check, skipped entirely when the cipher field is
                            ' empty. A column 6 value equal to the cipher, or equal to the "-----"
                            ' marker, passes at once.
                            If Form10.TextBox39.Text = "" Then
                            Else
                                If massiv(MyRow.Index, 6) <> Form10.TextBox39.Text And massiv(MyRow.Index, 6) <> "-----" Then
                                    ' For documents and appendices the stored value may carry a
                                    ' suffix after the cipher, so only the text before the last
                                    ' occurrence of the suffix is compared. Example: cipher 123-ЭМ
                                    ' and column 6 value 123-ЭМ.ПЗ differ as a whole, but the text
                                    ' before .ПЗ is 123-ЭМ, so the sheet passes. A row that fails
                                    ' several suffix branches is listed once per failing branch.
                                    If massiv(MyRow.Index, 6).Contains(".С") And massiv(MyRow.Index, 2) = "Документ" Then
                                        If massiv(MyRow.Index, 6).Substring(0, massiv(MyRow.Index, 6).LastIndexOf(".С")) <> Form10.TextBox39.Text Then
                                            massiv1(e1) = MyRow.Cells("Лист").Value.ToString
                                            e1 += 1
                                        End If
                                    End If
                                    If massiv(MyRow.Index, 6).Contains(".ЛС") And massiv(MyRow.Index, 2) = "Документ" Then
                                        If massiv(MyRow.Index, 6).Substring(0, massiv(MyRow.Index, 6).LastIndexOf(".ЛС")) <> Form10.TextBox39.Text Then
                                            massiv1(e1) = MyRow.Cells("Лист").Value.ToString
                                            e1 += 1
                                        End If
                                    End If
                                    If massiv(MyRow.Index, 6).Contains(".ПЗ") And massiv(MyRow.Index, 2) = "Документ" Then
                                        If massiv(MyRow.Index, 6).Substring(0, massiv(MyRow.Index, 6).LastIndexOf(".ПЗ")) <> Form10.TextBox39.Text Then
                                            massiv1(e1) = MyRow.Cells("Лист").Value.ToString
                                            e1 += 1
                                        End If
                                    End If
                                    ' Drawings get no suffix handling, so any difference from the
                                    ' cipher lists the sheet.
                                    If massiv(MyRow.Index, 2) = "Чертеж" Then
                                        massiv1(e1) = MyRow.Cells("Лист").Value.ToString
                                        e1 += 1
                                    End If
                                    If massiv(MyRow.Index, 6).Contains(".ВР") And massiv(MyRow.Index, 2) = "Приложение" Then
                                        If massiv(MyRow.Index, 6).Substring(0, massiv(MyRow.Index, 6).LastIndexOf(".ВР")) <> Form10.TextBox39.Text Then
                                            massiv1(e1) = MyRow.Cells("Лист").Value.ToString
                                            e1 += 1
                                        End If
                                    End If
                                    If massiv(MyRow.Index, 6).Contains(".СО") And massiv(MyRow.Index, 2) = "Приложение" Then
                                        If massiv(MyRow.Index, 6).Substring(0, massiv(MyRow.Index, 6).LastIndexOf(".СО")) <> Form10.TextBox39.Text Then
                                            massiv1(e1) = MyRow.Cells("Лист").Value.ToString
                                            e1 += 1
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' Rows whose column 6 holds the "-----" marker go to the first report
                            ' section, headed "Не шаблоны:".
                            If massiv(MyRow.Index, 6) = "-----" Then
                                massiv2(e2) = MyRow.Cells("Лист").Value.ToString
                                e2 += 1
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' This is the title check against RichTextBox2, skipped when that
                            ' field is empty. A raw match or the "-----" marker passes. Otherwise
                            ' drawings, and documents whose column 6 does not end in .ПЗ, are
                            ' compared after normalising, so documents ending in .ПЗ never fail
                            ' this check.
                            If Form10.RichTextBox2.Text = "" Then
                            Else
                                If massiv(MyRow.Index, 7) <> Form10.RichTextBox2.Text And massiv(MyRow.Index, 7) <> "-----" Then
                                    If massiv(MyRow.Index, 2) = "Чертеж" Then
                                        ' Normalising removes the \W0.8000; sequence and Chr(7)
                                        ' from the stored value and turns \P, CR and LF into
                                        ' spaces; the field side only has CR and LF turned into
                                        ' spaces. Example: a stored Жилой дом\PКорпус 1 and a
                                        ' field holding the same two lines separated by LF both
                                        ' become Жилой дом Корпус 1, so the sheet passes.
                                        If massiv(MyRow.Index, 7).Replace("\W0.8000;", "").Replace(Chr(7), "").Replace("\P", " ").Replace(vbCr, " ").Replace(vbLf, " ") <> Form10.RichTextBox2.Text.Replace(vbCr, " ").Replace(vbLf, " ") Then
                                            massiv3(e3) = MyRow.Cells("Лист").Value.ToString
                                            e3 += 1
                                        End If
                                    End If
                                    If massiv(MyRow.Index, 6).EndsWith(".ПЗ") = False And massiv(MyRow.Index, 2) = "Документ" Then
                                        If massiv(MyRow.Index, 7).Replace("\W0.8000;", "").Replace(Chr(7), "").Replace("\P", " ").Replace(vbCr, " ").Replace(vbLf, " ") <> Form10.RichTextBox2.Text.Replace(vbCr, " ").Replace(vbLf, " ") Then
                                            massiv3(e3) = MyRow.Cells("Лист").Value.ToString
                                            e3 += 1
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            ' This is the book check, with the same rules as the title check
                            ' applied to column 8 and RichTextBox3.
                            If Form10.RichTextBox3.Text = "" Then
                            Else
                                If massiv(MyRow.Index, 8) <> Form10.RichTextBox3.Text And massiv(MyRow.Index, 8) <> "-----" Then
                                    If massiv(MyRow.Index, 2) = "Чертеж" Then
                                        If massiv(MyRow.Index, 8).Replace("\W0.8000;", "").Replace(Chr(7), "").Replace("\P", " ").Replace(vbCr, " ").Replace(vbLf, " ") <> Form10.RichTextBox3.Text.Replace(vbCr, " ").Replace(vbLf, " ") Then
                                            massiv4(e4) = MyRow.Cells("Лист").Value.ToString
                                            e4 += 1
                                        End If
                                    End If
                                    If massiv(MyRow.Index, 6).EndsWith(".ПЗ") = False And massiv(MyRow.Index, 2) = "Документ" Then
                                        If massiv(MyRow.Index, 8).Replace("\W0.8000;", "").Replace(Chr(7), "").Replace("\P", " ").Replace(vbCr, " ").Replace(vbLf, " ") <> Form10.RichTextBox3.Text.Replace(vbCr, " ").Replace(vbLf, " ") Then
                                            massiv4(e4) = MyRow.Cells("Лист").Value.ToString
                                            e4 += 1
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' This is the stage check against ComboBox23, skipped when its text is
                            ' empty. Drawings and documents use the normalised comparison on
                            ' column 9.
                            If Form10.ComboBox23.Text = "" Then
                            Else
                                If massiv(MyRow.Index, 9) <> Form10.ComboBox23.Text And massiv(MyRow.Index, 9) <> "-----" Then
                                    If massiv(MyRow.Index, 2) = "Чертеж" Or massiv(MyRow.Index, 2) = "Документ" Then
                                        If massiv(MyRow.Index, 9).Replace("\W0.8000;", "").Replace(Chr(7), "").Replace("\P", " ").Replace(vbCr, " ").Replace(vbLf, " ") <> Form10.ComboBox23.Text.Replace(vbCr, " ").Replace(vbLf, " ") Then
                                            massiv5(e5) = MyRow.Cells("Лист").Value.ToString
                                            e5 += 1
                                        End If
                                    End If
                                    ' An appendix whose column 9 differs is listed whenever its
                                    ' column 1 is non-empty, with no normalising. An appendix with
                                    ' an empty column 1 therefore always passes.
                                    If massiv(MyRow.Index, 2) = "Приложение" Then
                                        If massiv(MyRow.Index, 1) <> "" Then
                                            massiv5(e5) = MyRow.Cells("Лист").Value.ToString
                                            e5 += 1
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            ' The numbering check runs regardless of any Form10 field. VB's =
                            ' treats a Nothing string as "", so a missing value also counts as
                            ' empty here. A drawing with both column 4 and column 3 empty is
                            ' listed twice.
                            If massiv(MyRow.Index, 4) = "" Then
                                massiv6(e6) = MyRow.Cells("Лист").Value.ToString
                                e6 += 1
                            End If
                            If massiv(MyRow.Index, 2) = "Чертеж" Then
                                If massiv(MyRow.Index, 3) = "" Then
                                    massiv6(e6) = MyRow.Cells("Лист").Value.ToString
                                    e6 += 1
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next
                ' The report is built only when some check failed; otherwise the no-errors message
                ' is shown instead.
                If e1 > 0 Or e2 > 0 Or e3 > 0 Or e4 > 0 Or e5 > 0 Or e6 > 0 Then
                    ' g is the report row being written. Each header and each listed sheet
                    ' advances it by exactly one, which matches the row count set just below.
                    Dim g = 0
                    Отчет.DataGridView2.Rows.Clear()
                    Отчет.DataGridView2.CurrentCell = Nothing
                    Отчет.DataGridView2.RowCount = e1 + e2 + e3 + e4 + e5 + e6 + 6
                    Отчет.DataGridView2(0, g).Value = "1."
                    ' Section 1 reports the marker rows from massiv2 and section 2 reports the
                    ' cipher failures from massiv1, so section order does not follow array
                    ' numbering.
                    If e2 > 0 Then
                        Отчет.DataGridView2(1, g).Value = "Не шаблоны:"
                    Else
                        Отчет.DataGridView2(1, g).Value = "Выбранные файлы - ШАБЛОНЫ!"
                    End If
                    Отчет.DataGridView2(1, g).Style.BackColor = Color.YellowGreen
                    Отчет.DataGridView2(0, g).Style.BackColor = Color.YellowGreen
                    ' Entries fill column 1 only, leaving column 0 blank so that numbers mark only
                    ' the headers.
                    For i = 0 To e2 - 1
                        g += 1
                        Отчет.DataGridView2(1, g).Value = massiv2(i)
                    Next
                    g += 1
                    Отчет.DataGridView2(0, g).Value = "2."
                    If e1 > 0 Then
                        Отчет.DataGridView2(1, g).Value = "Шифр НЕ соответствует в чертежах:"
                    Else
                        ' With no failures, the header distinguishes an empty comparison field
                        ' from a real match. Sections 3 to 5 repeat the same pattern.
                        If Form10.TextBox39.Text = "" Then
                            Отчет.DataGridView2(1, g).Value = "ШИФР не с чем сравнивать!"
                        Else
                            Отчет.DataGridView2(1, g).Value = "Шифр - соответствует!!!"
                        End If
                    End If
                    Отчет.DataGridView2(1, g).Style.BackColor = Color.YellowGreen
                    Отчет.DataGridView2(0, g).Style.BackColor = Color.YellowGreen
                    For i = 0 To e1 - 1
                        g += 1
                        Отчет.DataGridView2(1, g).Value = massiv1(i)
                    Next
                    g += 1
                    Отчет.DataGridView2(0, g).Value = "3."
                    If e3 > 0 Then
                        Отчет.DataGridView2(1, g).Value = "ТИТУЛ НЕ соответствует в чертежах:"
                    Else
                        If Form10.RichTextBox2.Text = "" Then
                            Отчет.DataGridView2(1, g).Value = "ТИТУЛ не с чем сравнивать!"
                        Else
                            Отчет.DataGridView2(1, g).Value = "ТИТУЛ - соответствует!!!"
                        End If
                    End If
                    Отчет.DataGridView2(1, g).Style.BackColor = Color.YellowGreen
                    Отчет.DataGridView2(0, g).Style.BackColor = Color.YellowGreen
                    For i = 0 To e3 - 1
                        g += 1
                        Отчет.DataGridView2(1, g).Value = massiv3(i)
                    Next
                    g += 1
                    Отчет.DataGridView2(0, g).Value = "4."
                    If e4 > 0 Then
                        Отчет.DataGridView2(1, g).Value = "КНИГА НЕ соответствует в чертежах:"
                    Else
                        If Form10.RichTextBox3.Text = "" Then
                            Отчет.DataGridView2(1, g).Value = "КНИГА не с чем сравнивать!"
                        Else
                            Отчет.DataGridView2(1, g).Value = "КНИГА - соответствует!!!"
                        End If
                    End If
                    Отчет.DataGridView2(1, g).Style.BackColor = Color.YellowGreen
                    Отчет.DataGridView2(0, g).Style.BackColor = Color.YellowGreen
                    For i = 0 To e4 - 1
                        g += 1
                        Отчет.DataGridView2(1, g).Value = massiv4(i)
                    Next
                    g += 1
                    Отчет.DataGridView2(0, g).Value = "5."
                    If e5 > 0 Then
                        Отчет.DataGridView2(1, g).Value = "СТАДИЯ НЕ соответствует в чертежах:"
                    Else
                        If Form10.ComboBox23.Text = "" Then
                            Отчет.DataGridView2(1, g).Value = "СТАДИЯ не с чем сравнивать!"
                        Else
                            Отчет.DataGridView2(1, g).Value = "СТАДИЯ - соответствует!!!"
                        End If
                    End If
                    Отчет.DataGridView2(1, g).Style.BackColor = Color.YellowGreen
                    Отчет.DataGridView2(0, g).Style.BackColor = Color.YellowGreen
                    For i = 0 To e5 - 1
                        g += 1
                        Отчет.DataGridView2(1, g).Value = massiv5(i)
                    Next
                    g += 1
                    Отчет.DataGridView2(0, g).Value = "6."
                    ' Section 6 has no comparison field, so its header only tells whether any
                    ' sheet was listed.
                    If e6 > 0 Then
                        Отчет.DataGridView2(1, g).Value = "НУМЕРАЦИЯ отсутствует в чертежах:"
                    Else
                        Отчет.DataGridView2(1, g).Value = "Чертежы ПРОНУМЕРОВАНЫ!!!"
                    End If
                    Отчет.DataGridView2(1, g).Style.BackColor = Color.YellowGreen
                    Отчет.DataGridView2(0, g).Style.BackColor = Color.YellowGreen
                    For i = 0 To e6 - 1
                        g += 1
                        Отчет.DataGridView2(1, g).Value = massiv6(i)
                    Next
                    Отчет.Show()
                Else
                    MsgBox("Удивительно, но в ВЫБРАННЫХ листах ошибок НЕТ!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Exit Sub
                End If
            Catch ex As Exception
                ' Any exception outside the per-check Try blocks, such as one raised while filling
                ' the report, ends the handler with no message. In that case the report is not
                ' shown.
                Exit Sub
            End Try
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' After the same empty-list guard, opens Бланк_изменений with its top-right corner at the
    ''' mouse pointer. Example: a pointer at (900, 300) and a form width of 400 place the form at
    ''' (500, 300). The location is set after Show, using the width the form has at that moment.
    ''' </summary>
    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click
        If DataGridView1.RowCount = 0 Then : MsgBox("Список листов ПУСТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub : End If
        Бланк_изменений.Show()
        Бланк_изменений.Location = New Drawing.Point(Cursor.Position.X - Бланк_изменений.Width, Cursor.Position.Y)
    End Sub
End Class
