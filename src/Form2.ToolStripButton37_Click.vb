' Loads a saved electrical calculation from a Word .docx file into DataGridView1 and the shared
' Tablica array. After the user confirms and picks a file, GetPropertyFromDocument fills
' Nazvanie_fayla and Opisanie_fayla. Nazvanie_fayla must equal "Электрический расчет", and
' Opisanie_fayla carries '#'-separated fields: the first four go to header controls and the rest
' fill grid rows 19 at a time. The form state in Tablica, RasEl, chep and kol is reset and then
' rebuilt here. Every exit from the outer Try ends at La4, which shows the grid again.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json
Imports iTextSharp.text     'Ссылки на пространство имён в проекте (ПКМ на имени проекта в обозревателе решения - свойства - ссылки - добавить)
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Drawing
Imports System.Data.SQLite
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 4096 is the value of MsgBoxStyle.SystemModal, so adding it to a style keeps the message box
    ''' above other windows.
    ''' </summary>
    Const TopMostMsg As Int32 = 4096 'Для сообщения поверх остальных окон, через MsgBoxStyle.SystemModal+TopMostMsg
    Private Sub ToolStripButton37_Click(sender As Object, e As EventArgs) Handles ToolStripButton37.Click 'Перенести результаты в таблицу из расчета максимальных токов
        Try
            Dim message = "Вы уверены, что хотите загрузить электрический РАСЧЕТ в таблицу???"
            Dim title = "Сообщение"
            Dim style = MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question Or TopMostMsg
            Dim result = MsgBox(message, style, title)
            ' Проверка выбора пользователя
            If result = MsgBoxResult.No Or result = MsgBoxResult.Cancel Or result = MsgBoxResult.Abort Or result = MsgBoxResult.Ignore Then ' При выборе "НЕТ"
                GoTo La4
            Else
                ' The dialog allows only one .docx file, because a single calculation is loaded at
                ' a time.
                Dim ofd As New OpenFileDialog With {
                    .Multiselect = False,
                    .Filter = "Выбери расчет Word|*.docx"
                             }
                ' If the dialog is cancelled, nothing on the form is changed and control falls
                ' through to La4.
                If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim Opisanie_fayla = ""
                    Dim Nazvanie_fayla = ""
                    ' Both strings start empty and are filled by this call from the chosen
                    ' document.
                    GetPropertyFromDocument(ofd.FileName, Opisanie_fayla, Nazvanie_fayla)
                    ' The comparison is exact and case-sensitive, so any other title is rejected
                    ' before the grid or Tablica is touched.
                    If Nazvanie_fayla = "Электрический расчет" Then
                    Else
                        MsgBox("Вы выбрали не файл с электрическим расчетом!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo La4
                    End If

                    ' An empty Opisanie_fayla means the document has no saved data, and the form
                    ' reports the same error as for a wrong file.
                    If Opisanie_fayla <> "" Then
                        ' Fields 0–3 are header values. Row i, column j of the grid is field 4 +
                        ' 19*i + j. For example, 61 fields give 3 rows.
                        Dim resusk1 As String() = Opisanie_fayla.Split(New Char() {"#"c})
                        Try
                            'Очищаем комбобокс и таблицу
                            ComboBox8.Items.Clear()
                            ' Blanks Tablica over indices 1001 × 11 × 18. The empty Catch ignores
                            ' an out-of-range error if the array is smaller.
                            Try
                                For cx = 0 To 1000
                                    For cy = 0 To 10
                                        For cz = 0 To 17
                                            Tablica(cx, cy, cz) = "" 'Очищаем массив
                                        Next
                                    Next
                                Next
                            Catch ex As Exception
                            End Try
                            ' The grid is hidden while it is rebuilt and is shown again at La4.
                            ' RasEl stays 0 until loading finishes, when it is set to 1.
                            DataGridView1.Rows.Clear()
                            DataGridView1.Visible = False
                            RasEl = 0
                            Button1.Text = "РАСЧЕТ"
                            Button1.BackColor = Color.Yellow
                        Catch exception As Exception
                        End Try
                        Dim col As Integer = 0
                        Try
                            ' "/" is floating division, and the result is rounded into an Integer.
                            ' For example, 52 fields give 48/19 ≈ 2.53, which becomes 3 rows.
                            ' Reading the missing fields of the third row then throws, and the
                            ' outer Catch shows the error message.
                            col = (resusk1.Length - 4) / 19
                        Catch
                            MsgBox("Вы выбрали не файл с электрическим расчетом!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            GoTo La4
                        End Try

                        ' Fewer than 4 fields make col negative. This assignment then throws and
                        ' ends in the outer Catch.
                        DataGridView1.RowCount = col
                        Dim u As Integer = 4
                        For i = 0 To DataGridView1.RowCount - 1
                            For j = 0 To 18
                                ' u walks resusk1 in order, so each row consumes exactly 19
                                ' consecutive fields.
                                DataGridView1.Item(j, i).Value = resusk1(u)
                                u = u + 1
                            Next j
                            ' Row 0 is copied only into the grid, not into Tablica. Rows 1 and up
                            ' go into Tablica(i, 0, …). Some indices are remapped: grid column 18
                            ' goes to index 14, column 9 to 16, and column 10 to 17.
                            If i <> 0 Then
                                Tablica(i, 0, 15) = "" 'ник
                                Tablica(i, 0, 14) = DataGridView1.Item(18, i).Value 'Cosfi
                                Tablica(i, 0, 0) = DataGridView1.Item(0, i).Value 'Название фидер
                                Tablica(i, 0, 3) = DataGridView1.Item(3, i).Value 'мощность
                                Tablica(i, 0, 8) = "" 'мощность расчетная ком ветке
                                Tablica(i, 0, 4) = DataGridView1.Item(4, i).Value 'В линии номин ток А
                                Tablica(i, 0, 1) = DataGridView1.Item(1, i).Value 'Откуда
                                Tablica(i, 0, 2) = DataGridView1.Item(2, i).Value 'Куда
                                Tablica(i, 0, 5) = DataGridView1.Item(5, i).Value 'сеч провод
                                Tablica(i, 0, 6) = DataGridView1.Item(6, i).Value 'марка провола
                                Tablica(i, 0, 13) = DataGridView1.Item(13, i).Value 'Сечение 4-й жилы
                                Tablica(i, 0, 7) = DataGridView1.Item(7, i).Value 'R0
                                Tablica(i, 0, 16) = DataGridView1.Item(9, i).Value 'токдлительнодопустимый
                                Tablica(i, 0, 17) = DataGridView1.Item(10, i).Value 'Длина кабел
                            End If
                        Next
                        ' The four header fields are written after the rows, so a short or broken
                        ' row list fails before these controls change.
                        TextBox12.Text = resusk1(0)
                        ComboBox7.Text = resusk1(1)
                        ComboBox5.Text = resusk1(2)
                        TextBox57.Text = resusk1(3)


                        Try

                            DataGridView1.Columns(3).ReadOnly = False
                            ' The list offers "1" and "Все". The text is set to "1", and chep
                            ' takes that current selection.
                            ComboBox8.Items.Add("1")
                            ComboBox8.Text = "1"
                            ComboBox8.Items.Add("Все")
                            chep = ComboBox8.Text
                            RasEl = 1
                            ' Cells 0–11 of row 0 are marked yellow.
                            DataGridView1.Rows(0).Cells(0).Style.BackColor = Color.Yellow
                            DataGridView1.Rows(0).Cells(1).Style.BackColor = Color.Yellow
                            DataGridView1.Rows(0).Cells(2).Style.BackColor = Color.Yellow
                            DataGridView1.Rows(0).Cells(3).Style.BackColor = Color.Yellow
                            DataGridView1.Rows(0).Cells(4).Style.BackColor = Color.Yellow
                            DataGridView1.Rows(0).Cells(5).Style.BackColor = Color.Yellow
                            DataGridView1.Rows(0).Cells(6).Style.BackColor = Color.Yellow
                            DataGridView1.Rows(0).Cells(7).Style.BackColor = Color.Yellow
                            DataGridView1.Rows(0).Cells(8).Style.BackColor = Color.Yellow
                            DataGridView1.Rows(0).Cells(9).Style.BackColor = Color.Yellow
                            DataGridView1.Rows(0).Cells(10).Style.BackColor = Color.Yellow
                            DataGridView1.Rows(0).Cells(11).Style.BackColor = Color.Yellow

                            ' Column 12 is read-only as a whole, but the cell in row 0 is
                            ' reopened. There the user types the starting value named in its
                            ' tooltip. Column 14 is handled the same way below.
                            DataGridView1.Columns(12).ReadOnly = True
                            DataGridView1.Rows(0).Cells(12).Style.BackColor = Color.White
                            DataGridView1.Rows(0).Cells(12).ReadOnly = False
                            DataGridView1.Rows(0).Cells(12).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            DataGridView1.Rows(0).Cells(12).ToolTipText = "Начальное значение тока КЗ, кА"

                            DataGridView1.Columns(14).ReadOnly = True
                            DataGridView1.Rows(0).Cells(14).Style.BackColor = Color.White
                            DataGridView1.Rows(0).Cells(14).ReadOnly = False
                            DataGridView1.Rows(0).Cells(14).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            DataGridView1.Rows(0).Cells(14).ToolTipText = "Начальное значение потери напряжения, %"
                            DataGridView1.Rows(0).Cells(13).Style.BackColor = Color.Yellow
                            GroupBox5.Visible = True
                            Button3.BackColor = Color.Green
                            Button1.Text = "РАСЧЕТ"
                            Button1.BackColor = Color.Yellow
                            ' The loop starts at row 1, so row 0 keeps its yellow styling. Only
                            ' rows with a non-empty value in column 1 are coloured light green.
                            For j = 1 To DataGridView1.Rows.Count - 1
                                If DataGridView1.Rows(j).Cells(1).Value <> "" Then
                                    DataGridView1.Rows(j).Cells(0).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(2).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(3).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(4).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(5).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(6).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(7).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(8).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(9).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(10).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(15).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(16).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(17).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Rows(j).Cells(18).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                ' Cells 11–14 are cleared in every row from 1 on, whether or not
                                ' the row was coloured. Only row 0 keeps the loaded values in
                                ' those columns.
                                DataGridView1.Rows(j).Cells(11).Value = ""
                                DataGridView1.Rows(j).Cells(12).Value = ""
                                DataGridView1.Rows(j).Cells(13).Value = ""
                                DataGridView1.Rows(j).Cells(14).Value = ""

                            Next
                            ' kol holds the full row count, including row 0.
                            kol = DataGridView1.RowCount
                        Catch ex As Exception
                        End Try
                        Try
                            ' rng.Next with equal bounds returns that bound, so the toast always
                            ' gets 2000 and a height of 100. A failure to show it is ignored.
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "Выполнено!!!") With {.Height = rng.Next(100, 100)}
                            toast.Show()
                        Catch ex As Exception
                        End Try

                    Else 'Если свойство в документе не выставлено
                        ' Reached when Nazvanie_fayla matched but Opisanie_fayla came back empty.
                        MsgBox("Вы выбрали не файл с электрическим расчетом!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        GoTo La4
                    End If
                End If
            End If
        Catch ex As Exception
            ' Catches any exception not handled by the inner Try blocks and reports it as a wrong
            ' file. Parts of the grid and Tablica may already have been reset or filled by then.
            MsgBox("Вы выбрали не файл с электрическим расчетом!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
La4:
        ' Makes the grid visible again after it was hidden during loading. This line also runs on
        ' the paths where loading was declined or cancelled.
        DataGridView1.Visible = True
    End Sub
End Class
