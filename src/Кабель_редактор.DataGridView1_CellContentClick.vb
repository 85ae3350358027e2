' Reacts to clicks on cell content in DataGridView1 by restyling and locking or unlocking the
' clicked row. When column 1 holds True, the row turns green with white text and every cell except
' column 1 becomes read-only. Otherwise, colour and editability are restored according to the type
' text in column 6. Cells already painted yellow keep their background in both branches. Each step
' sits in a Try with an empty Catch, so any failure silently stops that step.
Imports System.Data.SqlClient
Imports System.ComponentModel
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Try
            ' A click in column 15 only clears the current cell, leaving no cell selected.
            If e.ColumnIndex = 15 Then DataGridView1.CurrentCell = Nothing
        Catch ex As Exception
        End Try
        Try
            If e.ColumnIndex = 1 Then 'Отметка на удаление линии со склада
                ' The row is taken from the grid's current cell, not from e.RowIndex; with no
                ' current cell this lookup throws and the outer Catch ends the handler.
                Dim row = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex)
                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = True Then
                    ';1|2|3.1          |4.1         |5.1          |6.1       |7     |8      |9              |10        |11         |12   |13            |14 |15        |16   |17     |18       |19
                    'V|ID|*************|*************|*************|***Характ*|***Тип*|*Бренд*|*P/№ линейки*|*Уч_№ лин*|****Цена***|***Д***|******Диаметр*|Раб|*РасчСеч*|Вес|НижняяT|МаксТок*|Уч_№кат
                    Try
                        ' Every column of the marked row is styled and locked; column 1 stays
                        ' writable so the mark can be cleared again.
                        For k = 0 To DataGridView1.Columns.Count - 1
                            If DataGridView1(k, row.Index).Style.BackColor <> Color.Yellow Then
                                DataGridView1(k, row.Index).Style.BackColor = Color.Green
                                DataGridView1(k, row.Index).Style.ForeColor = Color.White
                            End If
                            If Not k = 1 Then DataGridView1(k, row.Index).ReadOnly = True
                        Next
                    Catch pp As Exception
                    End Try
                Else
                    Try
                        ' Only the columns in each type's list are made writable again; every
                        ' other cell keeps the ReadOnly state set when the row was marked. A row
                        ' whose column 6 text matches none of the listed types gets no colour
                        ' change and no cell unlocked.
                        For k = 0 To DataGridView1.Columns.Count - 1
                            'Окраска ячеек в таблице
                            If DataGridView1(k, row.Index).Style.BackColor <> Color.Yellow Then
                                If DataGridView1(6, row.Index).Value = "Закрытый переход" Then
                                    DataGridView1(k, row.Index).Style.BackColor = Color.Blue
                                    DataGridView1(k, row.Index).Style.ForeColor = Color.White
                                End If
                                If DataGridView1(6, row.Index).Value = "Муфта" Then
                                    DataGridView1(k, row.Index).Style.BackColor = Color.Red
                                    DataGridView1(k, row.Index).Style.ForeColor = Color.White
                                End If
                                If DataGridView1(6, row.Index).Value = "Кабельная линия" Then
                                    DataGridView1(k, row.Index).Style.BackColor = Color.FromArgb(255, 192, 192)
                                    DataGridView1(k, row.Index).Style.ForeColor = Color.Black
                                End If
                                If DataGridView1(6, row.Index).Value = "Трубный блок" Or DataGridView1(6, row.Index).Value = "Труба под дорогой" Or DataGridView1(6, row.Index).Value = "Труба с футляром" Then
                                    DataGridView1(k, row.Index).Style.BackColor = Color.FromArgb(192, 255, 255)
                                    ' In pipe-type rows, column 3 gets white text on the light
                                    ' cyan background, while the other columns get black text.
                                    If k = 3 Then
                                        DataGridView1(k, row.Index).Style.ForeColor = Color.White
                                    Else
                                        DataGridView1(k, row.Index).Style.ForeColor = Color.Black
                                    End If
                                End If
                            End If

                            'Доступность ячеек в таблице
                            If DataGridView1(6, row.Index).Value = "Закрытый переход" Then
                                If k = 2 Or k = 3 Or k = 4 Or k = 5 Or k = 7 Or k = 9 Or k = 10 Or k = 11 Or k = 14 Or k = 16 Or k = 19 Then 'Если закрытый переход
                                    DataGridView1(k, row.Index).ReadOnly = False
                                End If
                            End If
                            If DataGridView1(6, row.Index).Value = "Муфта" Then
                                ' A Муфта row unlocks the same columns as a Закрытый переход row
                                ' plus column 15.
                                If k = 2 Or k = 3 Or k = 4 Or k = 5 Or k = 7 Or k = 9 Or k = 10 Or k = 11 Or k = 14 Or k = 15 Or k = 16 Or k = 19 Then 'Если Муфта
                                    DataGridView1(k, row.Index).ReadOnly = False
                                End If
                            End If
                            If DataGridView1(6, row.Index).Value = "Кабельная линия" Then
                                ' A Кабельная линия row unlocks the Закрытый переход set without
                                ' column 14.
                                If k = 2 Or k = 3 Or k = 4 Or k = 5 Or k = 7 Or k = 9 Or k = 10 Or k = 11 Or k = 16 Or k = 19 Then 'Если Кабельная линия
                                    DataGridView1(k, row.Index).ReadOnly = False
                                End If
                            End If
                            If DataGridView1(6, row.Index).Value = "Трубный блок" Or DataGridView1(6, row.Index).Value = "Труба под дорогой" Or DataGridView1(6, row.Index).Value = "Труба с футляром" Then
                                ' Pipe types unlock only columns 4, 5, 7, 9, 14, 16 and 19, so
                                ' columns 2, 3, 10 and 11 stay locked for them.
                                If k = 4 Or k = 5 Or k = 7 Or k = 9 Or k = 14 Or k = 16 Or k = 19 Then
                                    DataGridView1(k, row.Index).ReadOnly = False
                                End If
                            End If

                        Next
                    Catch rr As Exception
                    End Try
                End If
                ' Clearing and then restoring the current cell ends any edit in progress on it and
                ' returns the selection to the same cell, so the new styles and ReadOnly flags
                ' take effect on the row.
                Dim b = DataGridView1.CurrentCell
                DataGridView1.CurrentCell = Nothing
                DataGridView1.CurrentCell = b
            End If
        Catch hh As Exception
        End Try
    End Sub

End Class
