' Renumbers and sorts a grid whose rows are grouped under section-header rows, which are
' recognised by a light-red cell background. One handler sorts each section's rows by column 1. It
' copies them into a scratch grid, sorts that grid, and writes the result back. The other two
' handlers fill column 0: one with a flat sequence that skips headers, the other with dotted
' numbers built from headers, yellow subsection rows and ordinary rows. Errors in the sort are
' shown in a message box, while the numbering handlers swallow them silently.
Imports System.Data.OleDb
Imports System.IO.Ports

Imports Newtonsoft.Json
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton58_Click(sender As Object, e As EventArgs) Handles ToolStripButton58.Click
        Try
            Dim a As String = "Отсортировать таблицу по алфавиту???"
            Dim title As String
            Dim stl As MsgBoxStyle = MsgBoxStyle.YesNoCancel    ' Стиль кнопок
            title = "Сообщение"     ' Заголовок
            Dim response As MsgBoxResult      ' Определяем переменную для хранения ответа
            response = MsgBox(a, stl + MsgBoxStyle.Question + TopMostMsg, title)
            ' Only Yes goes on to sort; every other answer leaves the grid unchanged.
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                Exit Sub
            Else
                ' NG is the first row after a header, and ng1 is how many rows follow it before
                ' the next header or the end of the grid.
                Dim NG As Integer = 0
                Dim ng1 As Integer = 0
                For i = 0 To DataGridView33.RowCount - 1
                    If DataGridView33.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                        NG = i + 1
                        ' The default assumes no later header. For example, a header at row 4 with
                        ' RowCount 7 gives NG=5 and ng1=2.
                        ng1 = DataGridView33.RowCount - NG
                        For i1 = NG To DataGridView33.RowCount - 1
                            If DataGridView33.Item(1, i1).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                ' For example, headers at rows 0 and 4 give NG=1 and ng1=3, so
                                ' rows 1 to 3 form the section.
                                ng1 = i1 - NG
                                Exit For
                            End If
                        Next
                        ' A section of zero or one row has nothing to reorder. Rows above the
                        ' first header are never sorted.
                        If ng1 > 1 Then
                            ' DataGridView23 is only scratch space here, and it is emptied before
                            ' and after use.
                            DataGridView23.Rows.Clear()
                            For k = 0 To ng1 - 1
                                DataGridView23.Rows.Add()
                                DataGridView23.Item(1, k).Value = DataGridView33.Item(1, NG + k).Value
                                DataGridView23.Item(2, k).Value = DataGridView33.Item(2, NG + k).Value
                                DataGridView23.Item(3, k).Value = DataGridView33.Item(3, NG + k).Value
                                DataGridView23.Item(4, k).Value = DataGridView33.Item(4, NG + k).Value
                            Next
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            For k = 0 To ng1 - 1
                                ' Column 0 is neither copied nor written back, so any existing
                                ' numbers stay on their row positions.
                                DataGridView33.Item(1, NG + k).Value = DataGridView23.Item(1, k).Value
                                DataGridView33.Item(2, NG + k).Value = DataGridView23.Item(2, k).Value
                                DataGridView33.Item(3, NG + k).Value = DataGridView23.Item(3, k).Value
                                DataGridView33.Item(4, NG + k).Value = DataGridView23.Item(4, k).Value
                            Next
                            DataGridView23.Rows.Clear()
                        End If
                    End If
                Next
                MsgBox("Таблица отсортирована!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
        End Try


    End Sub
    Private Sub ToolStripMenuItem46_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem46.Click
        Try
            Dim ProdID As Integer = 1
            Dim ind As Integer = 1
            Dim otdel As Integer = 0
            For i = 0 To DataGridView33.RowCount - 1
                ' This handler tests the header colour on column 0, while the sort handler tests
                ' column 1.
                If DataGridView33.Item(0, i).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    DataGridView33.Item(0, i).Value = CStr(ProdID)
                    ProdID = ProdID + 1
                Else
                    ' Headers get an empty number and do not advance the count.
                    DataGridView33.Item(0, i).Value = ""
                End If
            Next
            Try
                ' If the notification fails, the failure is ignored and the numbering already
                ' written stays in place.
                Dim tf As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!")
                tf.Height = rng.Next(100, 100)
                tf.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripMenuItem47_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem47.Click
        Try
            Dim ProdID As Integer = 1
            Dim ind As Integer = 1
            Dim x1 As Integer = 1
            Dim ProdID1 As Integer = 1
            Dim otdel As Integer = 0
            For i = 0 To DataGridView33.RowCount - 1
                If DataGridView33.Item(0, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    ' If x1 is past 1 at the first header, ProdID jumps to x1, and otdel stops
                    ' any later header doing so. Example: two subsections before any header
                    ' get 1 and 2, so that header gets 3.
                    If Not (x1 = 1) And otdel = 0 Then
                        ProdID = x1
                        otdel = 1
                    End If
                    ' ProdID is the next header number. Each header resets the subsection counter
                    ' x1 and the item counter ProdID1.
                    DataGridView33.Item(0, i).Value = CStr(ProdID)
                    ProdID = ProdID + 1
                    otdel = 1
                    x1 = 1
                    ProdID1 = 1
                Else
                    ' A yellow column 1 marks a subsection row. It is numbered "header.x1", or
                    ' just x1 before any header has been seen.
                    If DataGridView33.Item(1, i).Style.BackColor = Color.Yellow Then
                        If ProdID = 1 Then
                            DataGridView33.Item(0, i).Value = CStr(x1)
                            x1 = x1 + 1
                            ProdID1 = 1
                        Else
                            DataGridView33.Item(0, i).Value = CStr(ProdID - 1) + "." + CStr(x1)
                            x1 = x1 + 1
                            ProdID1 = 1
                        End If
                    Else
                        If ProdID = 1 Then
                            ' Before any header, items take the last subsection number as their
                            ' prefix. Items with no subsection yet therefore come out as "0.1",
                            ' "0.2".
                            DataGridView33.Item(0, i).Value = CStr(x1 - 1) + "." + CStr(ProdID1)
                            ProdID1 = ProdID1 + 1
                        Else
                            ' Trace: header "1"; yellow "1.1"; plain "1.1.1", "1.1.2"; yellow
                            ' "1.2"; header "2"; plain "2.1", since x1 is back to 1.
                            If (x1 = 1) Then
                                DataGridView33.Item(0, i).Value = CStr(ProdID - 1) + "." + CStr(ProdID1)

                                ProdID1 = ProdID1 + 1

                            Else
                                DataGridView33.Item(0, i).Value = CStr(ProdID - 1) + "." + CStr(x1 - 1) + "." + CStr(ProdID1)
                                ProdID1 = ProdID1 + 1
                            End If
                        End If
                    End If
                End If
            Next

            Try
                Dim tf As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!")
                tf.Height = rng.Next(100, 100)
                tf.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
End Class
