' Handles an info form's menu and grid events: choosing an image to show, adding and removing rows
' of DataGridView1, and checking one value typed into DataGridView2. A chosen image's path goes to
' kartinka and FOTO is set to 1. The remove item deletes the row at index stroka. The value check
' runs only while Каталог.DGV's Name differs from Каталог.DataGridView4's. Exceptions are
' swallowed in every handler except image opening, which shows a message.
Partial Public Class Инфо
    Inherits System.Windows.Forms.Form

    Public kartinka As String
    Public stroka, FOTO As Integer

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem1.Click
        Try
            Dim dlg As New OpenFileDialog
            'выбираем только один файл
            dlg.Multiselect = False
            'добавляем фильтр
            dlg.Filter = "Файлы изображения|*.jpg;*.gif;*.png;*.bmp;"
            'если результат нам подходит, то
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                'показываем выбранную картинку
                Dim oldImage As Image = PictureBox1.Image
                ' The new image is loaded before the old one is disposed, so an unreadable file
                ' throws here and leaves the current picture and both fields unchanged.
                PictureBox1.Image = Image.FromFile(dlg.FileNames(0))
                If oldImage IsNot Nothing Then oldImage.Dispose()
                kartinka = dlg.FileNames(0)
                FOTO = 1
            End If
        Catch ex As Exception
            MsgBox("Не удалось открыть изображение: " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem2.Click
        Try
            DataGridView1.Rows.Add()
            ' The added row is the last one, so Count - 1 points at it; its first cell becomes
            ' current and writable for immediate typing.
            DataGridView1.CurrentCell() = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0)
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).ReadOnly = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem3.Click
        Try
            ' If stroka is outside the row range, RemoveAt throws, the Catch drops it and nothing
            ' is removed.
            DataGridView1.Rows.RemoveAt(stroka)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView2_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        Try
            If Каталог.DGV.Name <> Каталог.DataGridView4.Name Then
                Try
                    ' Only row 6, cell 1 is checked, and the row is taken from the current row
                    ' rather than e.RowIndex.
                    If DataGridView2.CurrentRow.Index = 6 Then
                        ' Dots become commas, so 0.4 and 0,4 match the same entry; a cell holding
                        ' Nothing throws here and the inner Catch skips the check.
                        DataGridView2.Rows(6).Cells(1).Value = DataGridView2.Rows(6).Cells(1).Value.ToString().Replace(".", ",")
                        If DataGridView2.Rows(6).Cells(1).Value.ToString.Contains("-") Then
                            Dim Test As String() = DataGridView2.Rows(6).Cells(1).Value.ToString.Split("-"c)
                            ' And binds tighter than Or, so this is true when either part is
                            ' outside its list, e.g. 6-110 passes but 110-220 is cleared; parts
                            ' after the second are never checked.
                            If Test(0) <> "0,4" And Test(0) <> "1" And Test(0) <> "6" And Test(0) <> "10" And Test(0) <> "20" And Test(0) <> "35" And Test(0) <> "" Or
                                     Test(1) <> "0,4" And Test(1) <> "1" And Test(1) <> "6" And Test(1) <> "10" And Test(1) <> "20" And Test(1) <> "35" And Test(1) <> "110" And Test(1) <> "220" And Test(1) <> "" Then
                                DataGridView2.Rows(6).Cells(1).Value = ""
                                MsgBox("Выбери из значений: 0,4, 1, 6, 10, 20, 35, 110, 220 интервал через ""-"" !!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                            End If
                        Else
                            ' Without a dash the value must be one of the eight listed values or
                            ' empty.
                            If DataGridView2.Rows(6).Cells(1).Value <> "0,4" And DataGridView2.Rows(6).Cells(1).Value <> "1" And DataGridView2.Rows(6).Cells(1).Value <> "6" And DataGridView2.Rows(6).Cells(1).Value <> "10" And DataGridView2.Rows(6).Cells(1).Value <> "20" And DataGridView2.Rows(6).Cells(1).Value <> "35" And DataGridView2.Rows(6).Cells(1).Value <> "110" And DataGridView2.Rows(6).Cells(1).Value <> "220" And DataGridView2.Rows(6).Cells(1).Value <> "" Then
                                DataGridView2.Rows(6).Cells(1).Value = ""
                                MsgBox("Выбери из значений: 0,4, 1, 6, 10, 20, 35, 110, 220 интервал через ""-"" !!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
