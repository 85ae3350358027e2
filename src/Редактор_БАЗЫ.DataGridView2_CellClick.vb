' When a cell in column 30 of DataGridView2 is clicked, the clicked wire record is shown in the
' Редактор_БАЗЫ_Info form, which may then be compared with a matching record in DataGridView20.
' The handler first resets both grids on that form to 25 rows and fills the left grid with
' label/value pairs read from fixed column indexes of the clicked row. Row 7's tooltip lists
' typical-project names: '^'-separated flags in column 11 are mapped by position onto the rows of
' DataGridView1. DataGridView20 is then scanned for a row with the same type, brand and
' manufacturer. If one is found, the right grid is filled the same way, using DataGridView10 for
' project names, and the two grids are compared row by row. Finally the Info form is shown or
' activated with no cell selected, and every exception is swallowed.
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The outer Try covers the whole fill, so a failure at any step ends the handler silently.
    ''' Rows filled before the failure stay on the Info form, and the form is then not shown or
    ''' activated.
    ''' </summary>
    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        Try
            ' Only column index 30 reacts to a click; clicks in any other column do nothing. The
            ' Info form's grids are then cleared and resized to exactly 25 rows, which is the
            ' range 0–24 that the fill and the comparison loop below rely on.
            If e.ColumnIndex = 30 Then
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 25
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 25

                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 618

                Редактор_БАЗЫ_Info.DataGridView1(0, 0).Value = "Тип провода"
                Редактор_БАЗЫ_Info.DataGridView1(1, 0).Value = DataGridView2(2, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 1).Value = "Марка провода"
                Редактор_БАЗЫ_Info.DataGridView1(1, 1).Value = DataGridView2(3, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 2).Value = "Наружный диаметр провода, мм"
                Редактор_БАЗЫ_Info.DataGridView1(1, 2).Value = DataGridView2(4, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 3).Value = "Масса провода, кг/км"
                Редактор_БАЗЫ_Info.DataGridView1(1, 3).Value = DataGridView2(5, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 4).Value = "Описание"
                Редактор_БАЗЫ_Info.DataGridView1(1, 4).Value = DataGridView2(6, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 5).Value = "Завод-изготовитель"
                Редактор_БАЗЫ_Info.DataGridView1(1, 5).Value = DataGridView2(8, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 6).Value = "Прочность при растяжении, кН"
                Редактор_БАЗЫ_Info.DataGridView1(1, 6).Value = DataGridView2(9, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 7).Value = "Типовые проекты"
                Редактор_БАЗЫ_Info.DataGridView1(1, 7).Value = ("наведите на ячейку мышь...")
                ' The project-tooltip step has its own Try so that a failure here does not stop
                ' the fill of rows 8–24. For example, an empty cell in column 11 makes ToString on
                ' Nothing throw, and the tooltip is then left as it was.
                Try
                    ' Collects the names of the flagged projects, one after another, separated by
                    ' vbCr.
                    Dim massProvod As String = ""
                    ' Column 11 holds one flag per row of DataGridView1, joined by '^'. For
                    ' example, "0^1^1" with three project rows selects rows 1 and 2.
                    Dim massProvodNum As String() = DataGridView2(11, e.RowIndex).Value.ToString.Split(New Char() {"^"c})

                    ' The flags are used only when their count equals DataGridView1.RowCount. With
                    ' 4 flags against 3 rows, none are read and the tooltip reports that there are
                    ' no projects.
                    If massProvodNum.Length = DataGridView1.RowCount Then

                        For i As Integer = 0 To (massProvodNum.Length - 1)

                            ' Only the exact text "1" counts as a flag; "0", "" or " 1" are
                            ' skipped.
                            If massProvodNum(i) = "1" Then
                                If massProvod = "" Then
                                    ' The project name comes from column 2 of DataGridView1 at the
                                    ' same index i, so flag position i always refers to row i.
                                    massProvod = DataGridView1(2, i).Value
                                Else
                                    ' Later names are appended after a vbCr, so "A" and then "B"
                                    ' give "A" & vbCr & "B".
                                    massProvod = massProvod + vbCr + DataGridView1(2, i).Value
                                End If
                            End If

                        Next

                    End If

                    ' An empty result covers both cases: no flag set to "1", or a flag count that
                    ' does not match the row count.
                    If massProvod = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1(1, 7).ToolTipText = "Типовых проектов с таким проводом НЕТ!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1(1, 7).ToolTipText = massProvod
                    End If
                Catch ex As Exception

                End Try

                Редактор_БАЗЫ_Info.DataGridView1(0, 8).Value = "Сечение жилы, мм²"
                Редактор_БАЗЫ_Info.DataGridView1(1, 8).Value = DataGridView2(12, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 9).Value = "Удельное активное сопротивление, Ом/км"
                Редактор_БАЗЫ_Info.DataGridView1(1, 9).Value = DataGridView2(13, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 10).Value = "Удельное реактивное сопротивление, Ом/км"
                Редактор_БАЗЫ_Info.DataGridView1(1, 10).Value = DataGridView2(14, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 11).Value = "Допустимый ток, А"
                Редактор_БАЗЫ_Info.DataGridView1(1, 11).Value = DataGridView2(15, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 12).Value = "Сечение несущей жилы, мм²"
                Редактор_БАЗЫ_Info.DataGridView1(1, 12).Value = DataGridView2(16, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 13).Value = "ГОСТ"
                Редактор_БАЗЫ_Info.DataGridView1(1, 13).Value = DataGridView2(17, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 14).Value = "Допустимый ток КЗ, кА"
                Редактор_БАЗЫ_Info.DataGridView1(1, 14).Value = DataGridView2(18, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 15).Value = "Минимальная температура эксплуатации, гр.С"
                Редактор_БАЗЫ_Info.DataGridView1(1, 15).Value = DataGridView2(19, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 16).Value = "Максимальная температура эксплуатации, гр.С"
                Редактор_БАЗЫ_Info.DataGridView1(1, 16).Value = DataGridView2(20, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 17).Value = "Минимальная температура монтажа, гр.С"
                Редактор_БАЗЫ_Info.DataGridView1(1, 17).Value = DataGridView2(21, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView1(0, 18).Value = "Количество фазных жил, шт."
                Редактор_БАЗЫ_Info.DataGridView1(1, 18).Value = DataGridView2(22, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 19).Value = "Количество несущих/нулевых жил, шт."
                Редактор_БАЗЫ_Info.DataGridView1(1, 19).Value = DataGridView2(23, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 20).Value = "Модуль упругости, Н/мм²"
                Редактор_БАЗЫ_Info.DataGridView1(1, 20).Value = DataGridView2(24, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 21).Value = "Температурный коэффициент линейного расширения, гр.-1"
                Редактор_БАЗЫ_Info.DataGridView1(1, 21).Value = DataGridView2(25, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 22).Value = "Удельное активное сопротивление нулевого провода, Ом/км"
                Редактор_БАЗЫ_Info.DataGridView1(1, 22).Value = DataGridView2(26, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 23).Value = "Удельное реактивное сопротивление  нулевого провода, Ом/км"
                Редактор_БАЗЫ_Info.DataGridView1(1, 23).Value = DataGridView2(27, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 24).Value = "Прочее..."
                Редактор_БАЗЫ_Info.DataGridView1(1, 24).Value = DataGridView2(28, e.RowIndex).Value

                ' If no row matches, the left-only layout set above stays in place: width 600,
                ' Panel2 collapsed and comparison column 2 hidden.
                If DataGridView20.RowCount <> 0 Then
                    ' This is a linear scan of DataGridView20 from the top, and it stops at the
                    ' first match.
                    For i As Integer = 0 To DataGridView20.RowCount - 1
                        ' The match key is the + combination of columns 2, 3 and 8 (type, brand,
                        ' manufacturer) on each side. For text values, "АС" + "50/8" + "Z" gives
                        ' "АС50/8Z" on both sides.
                        If DataGridView2(2, e.RowIndex).Value + DataGridView2(3, e.RowIndex).Value + DataGridView2(8, e.RowIndex).Value = DataGridView20(2, i).Value + DataGridView20(3, i).Value + DataGridView20(8, i).Value Then
                            Редактор_БАЗЫ_Info.DataGridView2(1, 0).Value = "Тип провода"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 0).Value = DataGridView20(2, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 1).Value = "Марка провода"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 1).Value = DataGridView20(3, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 2).Value = "Наружный диаметр провода, мм"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 2).Value = DataGridView20(4, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 3).Value = "Масса провода, кг/км"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 3).Value = DataGridView20(5, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 4).Value = "Описание"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 4).Value = DataGridView20(6, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 5).Value = "Завод-изготовитель"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 5).Value = DataGridView20(8, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 6).Value = "Прочность при растяжении, кН"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 6).Value = DataGridView20(9, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 7).Value = "Типовые проекты"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 7).Value = ("наведите на ячейку мышь...")
                            ' This is the same project-tooltip build as above, but it reads column
                            ' 11 of the matched DataGridView20 row. It is guarded separately so
                            ' the rest of the right grid is still filled.
                            Try
                                Dim massProvod As String = ""
                                Dim massProvodNum As String() = DataGridView20(11, i).Value.ToString.Split(New Char() {"^"c})

                                ' Here the flag count must equal the row count of DataGridView10,
                                ' not DataGridView1.
                                If massProvodNum.Length = DataGridView10.RowCount Then

                                    For j As Integer = 0 To (massProvodNum.Length - 1)

                                        ' As before, only the exact text "1" selects a project.
                                        If massProvodNum(j) = "1" Then
                                            If massProvod = "" Then
                                                ' Names are taken from column 2 of DataGridView10,
                                                ' and flag position j maps to row j.
                                                massProvod = DataGridView10(2, j).Value
                                            Else
                                                massProvod = massProvod + vbCr + DataGridView10(2, j).Value
                                            End If
                                        End If

                                    Next

                                End If

                                ' The fallback text appears when no flag is "1" or when the counts
                                ' differ.
                                If massProvod = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 7).ToolTipText = "Типовых проектов с таким проводом НЕТ!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 7).ToolTipText = massProvod
                                End If
                            Catch ex As Exception

                            End Try

                            Редактор_БАЗЫ_Info.DataGridView2(1, 8).Value = "Сечение жилы, мм²"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 8).Value = DataGridView20(12, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 9).Value = "Удельное активное сопротивление, Ом/км"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 9).Value = DataGridView20(13, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 10).Value = "Удельное реактивное сопротивление, Ом/км"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 10).Value = DataGridView20(14, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 11).Value = "Допустимый ток, А"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 11).Value = DataGridView20(15, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 12).Value = "Сечение несущей жилы, мм²"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 12).Value = DataGridView20(16, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 13).Value = "ГОСТ"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 13).Value = DataGridView20(17, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 14).Value = "Допустимый ток КЗ, кА"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 14).Value = DataGridView20(18, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 15).Value = "Минимальная температура эксплуатации, гр.С"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 15).Value = DataGridView20(19, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 16).Value = "Максимальная температура эксплуатации, гр.С"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 16).Value = DataGridView20(20, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 17).Value = "Минимальная температура монтажа, гр.С"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 17).Value = DataGridView20(21, i).Value

                            Редактор_БАЗЫ_Info.DataGridView2(1, 18).Value = "Количество фазных жил, шт."
                            Редактор_БАЗЫ_Info.DataGridView2(0, 18).Value = DataGridView20(22, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 19).Value = "Количество несущих/нулевых жил, шт."
                            Редактор_БАЗЫ_Info.DataGridView2(0, 19).Value = DataGridView20(23, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 20).Value = "Модуль упругости, Н/мм²"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 20).Value = DataGridView20(24, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 21).Value = "Температурный коэффициент линейного расширения, гр.-1"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 21).Value = DataGridView20(25, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 22).Value = "Удельное активное сопротивление нулевого провода, Ом/км"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 22).Value = DataGridView20(26, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 23).Value = "Удельное реактивное сопротивление  нулевого провода, Ом/км"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 23).Value = DataGridView20(27, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 24).Value = "Прочее..."
                            Редактор_БАЗЫ_Info.DataGridView2(0, 24).Value = DataGridView20(28, i).Value
                            ' Each of the 25 rows compares the left value (column 1) with the
                            ' right value (column 0). Equal rows get the равно image in the left
                            ' grid's column 2. Differing rows get the Неравно image, and both
                            ' cells turn red.
                            Try
                                ' The upper bound 24 matches the 25 rows allocated at the start; a
                                ' grid with fewer rows would throw and be caught below.
                                For j As Integer = 0 To 24
                                    ' For row 7 both sides hold the same placeholder text, so this
                                    ' loop always marks it equal. The real comparison for that row
                                    ' follows the loop.
                                    If Редактор_БАЗЫ_Info.DataGridView1(1, j).Value = Редактор_БАЗЫ_Info.DataGridView2(0, j).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1(2, j).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1(2, j).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1(1, j).Style.ForeColor = Drawing.Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2(0, j).Style.ForeColor = Drawing.Color.Red
                                    End If
                                Next
                                ' Row 7 is judged by its tooltip project lists instead of its
                                ' visible text. Two identical lists keep the равно mark, while any
                                ' difference replaces it with Неравно and turns the cells red.
                                If Редактор_БАЗЫ_Info.DataGridView1(1, 7).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 7).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 7).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 7).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1(1, 7).Style.ForeColor = Drawing.Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 7).Style.ForeColor = Drawing.Color.Red
                                End If

                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = False
                            Редактор_БАЗЫ_Info.Width = 1200
                            ' Column 2 and Panel2 are made visible and the form is widened to 1200
                            ' only after a match. Exit For keeps any later duplicate key from
                            ' overwriting the right grid.
                            Exit For
                        End If
                    Next

                End If
                Редактор_БАЗЫ_Info.Text = "Информация по проводу"
                ' A form that is already open is only brought to the front. Otherwise Show(Me)
                ' opens it with this form as its owner. The current cell and selection are cleared
                ' afterwards, so neither grid shows a highlighted cell.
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
