' Shows the details of a clicked stand row from DataGridView4 in the Редактор_БАЗЫ_Info form and
' compares them with the matching row of DataGridView40. The first grid of the info form gets
' eleven label and value rows taken from fixed columns of the clicked row. The handler then looks
' in DataGridView40 for a row whose brand and plant give the same combined key. If it finds one,
' the second grid is filled with labels and values in reversed columns, and each property pair is
' marked equal or unequal. After the form is widened to show both grids, it is shown or brought
' forward and its selection is cleared.
Imports System.Management 'Пользовательский интерфейс для запроса управляемых данных
Imports System.IO     'Для доступаа к файлам
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    'Смена ячейки в стойке
    Private Sub DataGridView4_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        ' Any exception ends the handler silently. The info form may then be left partly filled
        ' and not shown; a header click with RowIndex -1 makes the first Item read throw.
        Try
            ' Only clicks in column 15 act. Setting the row counts to zero and then to eleven
            ' removes old values and red text from the previous display. The single-grid narrow
            ' layout is the default, and it is undone only when a match is found below.
            If e.ColumnIndex = 15 Then
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 11
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 11
                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 310
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 0).Value = "Марка стойки"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 0).Value = DataGridView4.Item(2, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 1).Value = "Описание стойки"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 1).Value = DataGridView4.Item(3, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 2).Value = "Длина стойки, мм"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 2).Value = DataGridView4.Item(4, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 3).Value = "Объём стойки, м³"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 3).Value = DataGridView4.Item(5, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 4).Value = "Масса стойки, т"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 4).Value = DataGridView4.Item(6, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 5).Value = "Изгибающий момент, тс·м"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).Value = DataGridView4.Item(7, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 6).Value = "Морозостойкость"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).Value = DataGridView4.Item(8, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 7).Value = "Водонепроницаемость"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).Value = DataGridView4.Item(9, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 8).Value = "Тип стойки"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 8).Value = DataGridView4.Item(11, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 9).Value = "Завод-изготовитель"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 9).Value = DataGridView4.Item(12, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 10).Value = "ГОСТ"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).Value = DataGridView4.Item(13, e.RowIndex).Value
                ' An empty DataGridView40 skips the comparison, so only the first grid is shown.
                If DataGridView40.RowCount <> 0 Then
                    ' The loop scans the rows in order, and the first match wins.
                    For i = 0 To DataGridView40.RowCount - 1
                        ' The key joins the brand (column 2) with the plant (column 12) through
                        ' late-bound "+". When both are strings they are concatenated, so "СВ110"
                        ' and "Завод1" become "СВ110Завод1", and the same pair must appear in the
                        ' DataGridView40 row.
                        If (DataGridView4(2, e.RowIndex).Value + DataGridView4(12, e.RowIndex).Value) = (DataGridView40(2, i).Value + DataGridView40(12, i).Value) Then
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 0).Value = "Марка стойки"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 0).Value = DataGridView40.Item(2, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 1).Value = "Описание стойки"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 1).Value = DataGridView40.Item(3, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 2).Value = "Длина стойки, мм"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 2).Value = DataGridView40.Item(4, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 3).Value = "Объём стойки, м³"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 3).Value = DataGridView40.Item(5, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 4).Value = "Масса стойки, т"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 4).Value = DataGridView40.Item(6, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 5).Value = "Изгибающий момент, тс·м"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).Value = DataGridView40.Item(7, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 6).Value = "Морозостойкость"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).Value = DataGridView40.Item(8, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 7).Value = "Водонепроницаемость"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).Value = DataGridView40.Item(9, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 8).Value = "Тип стойки"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 8).Value = DataGridView40.Item(11, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 9).Value = "Завод-изготовитель"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 9).Value = DataGridView40.Item(12, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 10).Value = "ГОСТ"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).Value = DataGridView40.Item(13, i).Value
                            'Проверяем текст в таблицах
                            Try
                                ' Rows 0 to 10 hold the same eleven properties in the same order
                                ' in both grids. Values sit in column 1 of DataGridView1 but in
                                ' column 0 of DataGridView2, so those two cells are compared. A
                                ' failure here stops only the marking; the widening below still
                                ' runs.
                                For r = 0 To 10
                                    ' The late-bound "=" compares the cell values. An unequal row
                                    ' gets the Неравно image and red text in both grids, and the
                                    ' red stays until the row reset on the next click.
                                    If Редактор_БАЗЫ_Info.DataGridView1.Item(1, r).Value = Редактор_БАЗЫ_Info.DataGridView2.Item(0, r).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, r).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, r).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, r).Style.ForeColor = System.Drawing.Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, r).Style.ForeColor = System.Drawing.Color.Red
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = False
                            Редактор_БАЗЫ_Info.Width = 1200
                            ' Only the first matching DataGridView40 row is shown, even if several
                            ' rows share the key.
                            Exit For
                        End If
                    Next
                End If
                Редактор_БАЗЫ_Info.Text = "Информация по стойке опоры"
                ' The form is activated if it is already open; otherwise it is shown with this
                ' form as owner. Selection is cleared after showing, so that no cell looks
                ' highlighted once the grids are displayed.
                If Редактор_БАЗЫ_Info.Visible Then
                    Редактор_БАЗЫ_Info.Activate()
                Else
                    Редактор_БАЗЫ_Info.Show(Me)
                End If
                Редактор_БАЗЫ_Info.DataGridView1.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView1.ClearSelection()
                Редактор_БАЗЫ_Info.DataGridView2.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView2.ClearSelection()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
