' Opens the trench editor on the specification chosen for the laying method in the current row of
' DataGridView4. Column 1 of that row holds the name, and the row index picks the method: 0 is
' "Открытая траншея", 1 and 2 are "Коммуникация", 3 is "Дорога" and 4 is "Закрытый переход". The
' name must exist in a Траншея row with that method. If it does, Редактор_траншеи is shown
' maximized, the name goes into that page's combo box and the page is selected. A short notice
' follows only when the editor opened without error.
Imports System.Data.SqlServerCe
Imports AxAcroPDFLib
Imports System.Drawing.Printing
Partial Public Class Кабель_проект2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives the notice's two sizes below.
    ''' </summary>
    Private rng As New Random
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Its five rows follow the order of способы and get their cells from ПоказатьВариант. Column 1
    ''' of each row is a combo cell that lists "" and the Траншея names for that row's method.
    ''' </summary>
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Row indexes above 4 match no block. The handler then ends with ok still False and shows no
    ''' message.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs)
        Try
            ' The method name comes from column 1 of the current row. A missing current cell or a
            ' DBNull value throws here, and the outer Catch shows the error in a message box.
            Dim nam As String = DataGridView4(1, DataGridView4.CurrentCell.RowIndex).Value
            ' Set only after the editor's combo box text has been assigned. A throw before that
            ' leaves it False, so the notice is skipped.
            Dim ok As Boolean = False
            ' The blocks are separate Ifs, but only the one equal to the single current row index
            ' runs.
            If DataGridView4.CurrentCell.RowIndex = 0 Then
                ' An empty name is the "" item that ПоказатьВариант puts first in every list. It
                ' means no specification is chosen for this method in the chosen variant.
                If nam = "" Then
                    MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    ' Becomes 1 on any match. The loop does not stop early, so duplicate names
                    ' give the same result.
                    Dim obrabotka As Integer = 0
                    For m = 0 To Кабель_основная.Database1DataSet1.Траншея.Rows.Count - 1
                        ' Column 1 of a Траншея row is the specification name and column 2 its
                        ' laying method. "And" evaluates both comparisons on every row.
                        If Кабель_основная.Database1DataSet1.Траншея.Rows(m)(1) = nam And Кабель_основная.Database1DataSet1.Траншея.Rows(m)(2) = "Открытая траншея" Then
                            obrabotka = 1
                        End If
                    Next
                    ' Example: if "Т-1" exists only as a "Дорога" row, row 0 finds no match and
                    ' the "not in the database" message is shown.
                    If obrabotka = 1 Then
                        ' Show runs before the combo box is filled. The inner Catch shows
                        ' editor errors, and the notice is then skipped.
                        Try
                            Редактор_траншеи.Show()
                            Редактор_траншеи.WindowState = FormWindowState.Maximized
                            Редактор_траншеи.ComboBox1.Text = nam
                            ok = True
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                        End Try
                    Else
                        MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If
            End If

            ' Rows 1 and 2 both look for "Коммуникация", because способы holds that method at
            ' indexes 1 and 2. Both open ComboBox1T on tab 1.
            If DataGridView4.CurrentCell.RowIndex = 1 Then
                If nam = "" Then
                    MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    Dim obrabotka As Integer = 0
                    For m = 0 To Кабель_основная.Database1DataSet1.Траншея.Rows.Count - 1
                        If Кабель_основная.Database1DataSet1.Траншея.Rows(m)(1) = nam And Кабель_основная.Database1DataSet1.Траншея.Rows(m)(2) = "Коммуникация" Then
                            obrabotka = 1
                        End If
                    Next
                    If obrabotka = 1 Then
                        Try
                            Редактор_траншеи.Show()
                            Редактор_траншеи.WindowState = FormWindowState.Maximized
                            Редактор_траншеи.ComboBox1T.Text = nam
                            Редактор_траншеи.TabControl1.SelectedIndex = 1
                            ok = True
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                        End Try
                    Else
                        MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If
            End If

            ' Repeats the row 1 path exactly, so either communication row opens the same page with
            ' its own name.
            If DataGridView4.CurrentCell.RowIndex = 2 Then
                If nam = "" Then
                    MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    Dim obrabotka As Integer = 0
                    For m = 0 To Кабель_основная.Database1DataSet1.Траншея.Rows.Count - 1
                        If Кабель_основная.Database1DataSet1.Траншея.Rows(m)(1) = nam And Кабель_основная.Database1DataSet1.Траншея.Rows(m)(2) = "Коммуникация" Then
                            obrabotka = 1
                        End If
                    Next
                    If obrabotka = 1 Then
                        Try
                            Редактор_траншеи.Show()
                            Редактор_траншеи.WindowState = FormWindowState.Maximized
                            Редактор_траншеи.ComboBox1T.Text = nam
                            Редактор_траншеи.TabControl1.SelectedIndex = 1
                            ok = True
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                        End Try
                    Else
                        MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If
            End If

            ' "Дорога" specifications are edited through ComboBox1D on tab 2.
            If DataGridView4.CurrentCell.RowIndex = 3 Then
                If nam = "" Then
                    MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    Dim obrabotka As Integer = 0
                    For m = 0 To Кабель_основная.Database1DataSet1.Траншея.Rows.Count - 1
                        If Кабель_основная.Database1DataSet1.Траншея.Rows(m)(1) = nam And Кабель_основная.Database1DataSet1.Траншея.Rows(m)(2) = "Дорога" Then
                            obrabotka = 1
                        End If
                    Next
                    If obrabotka = 1 Then
                        Try
                            Редактор_траншеи.Show()
                            Редактор_траншеи.WindowState = FormWindowState.Maximized
                            Редактор_траншеи.ComboBox1D.Text = nam
                            Редактор_траншеи.TabControl1.SelectedIndex = 2
                            ok = True
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                        End Try
                    Else
                        MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If
            End If


            ' "Закрытый переход" goes to ComboBox1G on tab 4. No row here selects tab 3.
            If DataGridView4.CurrentCell.RowIndex = 4 Then
                If nam = "" Then
                    MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Else
                    Dim obrabotka As Integer = 0
                    For m = 0 To Кабель_основная.Database1DataSet1.Траншея.Rows.Count - 1
                        If Кабель_основная.Database1DataSet1.Траншея.Rows(m)(1) = nam And Кабель_основная.Database1DataSet1.Траншея.Rows(m)(2) = "Закрытый переход" Then
                            obrabotka = 1
                        End If
                    Next
                    If obrabotka = 1 Then
                        Try
                            Редактор_траншеи.Show()
                            Редактор_траншеи.WindowState = FormWindowState.Maximized
                            Редактор_траншеи.ComboBox1G.Text = nam
                            Редактор_траншеи.TabControl1.SelectedIndex = 4
                            ok = True
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
                        End Try
                    Else
                        MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If
            End If


            ' This notice runs only after the editor has been opened,
            ' and its own Catch keeps a failed notice from reaching the outer handler.
            If Not ok Then Exit Sub
            Try
                ' Random.Next with equal bounds returns the lower bound. The first argument is
                ' therefore always 2000 and the height always 100.
                Dim toster As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                    .Height = rng.Next(100, 100)}
                toster.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception
            ' Catches what the inner handlers do not, such as an empty current cell or a failed
            ' name read, so the menu click never throws.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Сообщение")
        End Try
    End Sub
End Class
