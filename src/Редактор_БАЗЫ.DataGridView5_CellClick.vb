' When column 25 of a row in DataGridView5 is clicked, the handler fills a 20-row label/value
' sheet on the Редактор_БАЗЫ_Info form from that row's columns 2–23. It then scans DataGridView50
' for the first row that matches on columns 2 and 11 and on the column-24 Tag. If one is found, it
' fills a second, mirrored sheet from that row, marks each row with an equal or unequal image,
' paints differing values red and widens the form to show both sheets. Fields holding several
' values joined by "^" are expanded, either into cell tooltips (properties, analogues, wire lists)
' or into inline text (standard name, kit contents). Either way, the form is then shown or brought
' to the front with nothing selected.
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A click on any other column does nothing. Each run rebuilds both grids before filling them,
    ''' so values and tooltips from an earlier click do not carry over.
    ''' </summary>
    Private Sub DataGridView5_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellClick
        ' Any exception outside the inner Try blocks ends the handler silently before Show, so
        ' nothing opens. For example, a click on the column header (row index -1) fails on the
        ' first cell read and stops everything.
        Try
            ' The form starts in single-sheet layout: the comparison-image column is hidden, the
            ' second panel is collapsed and the form is 600×512. Only a match in DataGridView50
            ' switches it to the two-sheet layout. The first grid keeps the label in column 0 and
            ' the value in column 1.
            If e.ColumnIndex = 25 Then
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 512
                Редактор_БАЗЫ_Info.DataGridView1(0, 0).Value = "Марка позиции"
                Редактор_БАЗЫ_Info.DataGridView1(1, 0).Value = DataGridView5(2, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 1).Value = "Наименование позиции"
                Редактор_БАЗЫ_Info.DataGridView1(1, 1).Value = DataGridView5(3, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 2).Value = "Предназначение"
                Редактор_БАЗЫ_Info.DataGridView1(1, 2).Value = DataGridView5(4, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 3).Value = "Масса, г"
                Редактор_БАЗЫ_Info.DataGridView1(1, 3).Value = DataGridView5(5, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 4).Value = "Нагрузка (МРН), кН"
                Редактор_БАЗЫ_Info.DataGridView1(1, 4).Value = DataGridView5(6, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 5).Value = "Тип"
                Редактор_БАЗЫ_Info.DataGridView1(1, 5).Value = DataGridView5(7, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 6).Value = "Дополнительные свойства"

                Редактор_БАЗЫ_Info.DataGridView1(1, 6).Value = "наведите на ячейку мышь..."
                ' Row 6 shows a fixed hint as its value, and the real data goes into the tooltip.
                ' If column 9 or 10 holds Nothing, ToString throws here. The local Catch then
                ' leaves the tooltip unset but lets the rest of the sheet fill.
                Try
                    Dim MyText As String = ""
                    ' Column 9 supplies the names and column 10 the values; the two are paired by
                    ' position. For example, "A^B" with "1^2" gives the lines "A - 1" and "B - 2",
                    ' each ending in a carriage return.
                    Dim Myd1() As String = DataGridView5(9, e.RowIndex).Value.ToString.Split("^"c)
                    Dim Myd2() As String = DataGridView5(10, e.RowIndex).Value.ToString.Split("^"c)
                    ' If the two lists have different counts, nothing is paired. Two empty cells
                    ' each split into one empty element, so they still produce the single line " -
                    ' ".
                    If Myd1.Length = Myd2.Length Then
                        For i = 0 To Myd1.Length - 1
                            MyText = MyText + Myd1(i) + " - " + Myd2(i) + vbCr
                        Next
                    End If
                    ' The "not filled" tooltip appears only when MyText stayed empty, which in
                    ' practice means the two counts differed.
                    If MyText = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1(1, 6).ToolTipText = "Свойства не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1(1, 6).ToolTipText = MyText
                    End If
                Catch z As Exception

                End Try

                Редактор_БАЗЫ_Info.DataGridView1(0, 7).Value = "Завод-изготовитель"
                Редактор_БАЗЫ_Info.DataGridView1(1, 7).Value = DataGridView5(11, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 8).Value = "Картинка"
                Редактор_БАЗЫ_Info.DataGridView1(1, 8).Value = DataGridView5(12, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 9).Value = "ГОСТ"
                Редактор_БАЗЫ_Info.DataGridView1(1, 9).Value = DataGridView5(13, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 10).Value = "Единица измерения"
                Редактор_БАЗЫ_Info.DataGridView1(1, 10).Value = DataGridView5(14, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView1(0, 11).Value = "Аналоги позиции"
                Редактор_БАЗЫ_Info.DataGridView1(1, 11).Value = "наведите на ячейку мышь..."
                Try
                    ' Each "^" becomes a carriage return, so every analogue sits on its own
                    ' tooltip line: "X^Y" shows as "X" above "Y".
                    Dim MyText As String = DataGridView5(15, e.RowIndex).Value.ToString.Replace("^", vbCr)
                    If MyText = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1(1, 11).ToolTipText = "Аналоги не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1(1, 11).ToolTipText = MyText
                    End If
                Catch z As Exception

                End Try

                Редактор_БАЗЫ_Info.DataGridView1(0, 12).Value = "Напряжение, кВ"
                Редактор_БАЗЫ_Info.DataGridView1(1, 12).Value = DataGridView5(16, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 13).Value = "Список проводов магистрали"

                Редактор_БАЗЫ_Info.DataGridView1(1, 13).Value = "наведите на ячейку мышь..."
                Try
                    Dim MyText As String = DataGridView5(17, e.RowIndex).Value.ToString.Replace("^", vbCr)
                    ' A bare "0" is treated as no wires, so "0" and an empty cell both produce the
                    ' same "not filled" tooltip.
                    If MyText = "0" Then
                        MyText = ""
                    End If
                    If MyText = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1(1, 13).ToolTipText = "Провода не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1(1, 13).ToolTipText = MyText
                    End If
                Catch z As Exception

                End Try

                Редактор_БАЗЫ_Info.DataGridView1(0, 14).Value = "Список проводов ответвления"
                Редактор_БАЗЫ_Info.DataGridView1(1, 14).Value = "наведите на ячейку мышь..."
                Try
                    ' Same rules as the trunk-wire row above, but for column 18 and tooltip row
                    ' 14.
                    Dim MyText As String = DataGridView5(18, e.RowIndex).Value.ToString.Replace("^", vbCr)
                    If MyText = "0" Then
                        MyText = ""
                    End If
                    If MyText = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1(1, 14).ToolTipText = "Провода не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1(1, 14).ToolTipText = MyText
                    End If
                Catch z As Exception

                End Try

                Редактор_БАЗЫ_Info.DataGridView1(0, 15).Value = "Наименование по СТО"
                Редактор_БАЗЫ_Info.DataGridView1(1, 15).Value = Convert.ToString(DataGridView5(19, e.RowIndex).Value).Replace("^", " - ")
                Редактор_БАЗЫ_Info.DataGridView1(0, 16).Value = "Позиция заменена на:"
                Редактор_БАЗЫ_Info.DataGridView1(1, 16).Value = DataGridView5(20, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 17).Value = "Если комплект, то состав"
                ' This comparison is late-bound, and Nothing compares equal to "" here, so an
                ' empty cell gives "Не комплект!". Otherwise the parts are joined with " + ", so
                ' "A^B" becomes "A + B". This line is outside any inner Try, so an exception here
                ' ends the whole handler and the form is not shown.
                If DataGridView5(21, e.RowIndex).Value = "" Then
                    Редактор_БАЗЫ_Info.DataGridView1(1, 17).Value = "Не комплект!"
                Else
                    Редактор_БАЗЫ_Info.DataGridView1(1, 17).Value = DataGridView5(21, e.RowIndex).Value.ToString.Replace("^", " + ")
                End If
                Редактор_БАЗЫ_Info.DataGridView1(0, 18).Value = "Код/артикул"
                Редактор_БАЗЫ_Info.DataGridView1(1, 18).Value = DataGridView5(22, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 19).Value = "Дополнительно"
                Редактор_БАЗЫ_Info.DataGridView1(1, 19).Value = DataGridView5(23, e.RowIndex).Value

                ' With no rows in DataGridView50, the form is shown in single-sheet layout without
                ' a comparison.
                If DataGridView50.RowCount = 0 Then
                    GoTo lStart
                End If
                ' Linear scan of DataGridView50. Only the first matching row is used, because the
                ' GoTo at the end of the match block leaves the loop.
                For i = 0 To DataGridView50.RowCount - 1 Step 1
                    ' A match needs column 2 and column 11 each to be equal, and the column 24
                    ' Tag values to be equal. Each column is compared on its own, so "AB" + "C"
                    ' does not equal "A" + "BC". And does not short-circuit, so both sides are always
                    ' evaluated.
                    If Convert.ToString(DataGridView5(2, e.RowIndex).Value) = Convert.ToString(DataGridView50(2, i).Value) And Convert.ToString(DataGridView5(11, e.RowIndex).Value) = Convert.ToString(DataGridView50(11, i).Value) And DataGridView5(24, e.RowIndex).Tag = DataGridView50(24, i).Tag Then
                        Редактор_БАЗЫ_Info.DataGridView2(1, 0).Value = "Марка позиции"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 0).Value = DataGridView50(2, i).Value
                        Редактор_БАЗЫ_Info.DataGridView2(1, 1).Value = "Наименование позиции"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 1).Value = DataGridView50(3, i).Value
                        Редактор_БАЗЫ_Info.DataGridView2(1, 2).Value = "Предназначение"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 2).Value = DataGridView50(4, i).Value
                        Редактор_БАЗЫ_Info.DataGridView2(1, 3).Value = "Масса, г"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 3).Value = DataGridView50(5, i).Value
                        Редактор_БАЗЫ_Info.DataGridView2(1, 4).Value = "Нагрузка (МРН), кН"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 4).Value = DataGridView50(6, i).Value
                        Редактор_БАЗЫ_Info.DataGridView2(1, 5).Value = "Тип"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 5).Value = DataGridView50(7, i).Value
                        Редактор_БАЗЫ_Info.DataGridView2(1, 6).Value = "Дополнительные свойства"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 6).Value = "наведите на ячейку мышь..."


                        ' The second grid is mirrored: labels go in column 1 and values in column
                        ' 0, and the comparison below reads column 0. This block builds the
                        ' property tooltip exactly as for the first sheet, but from row i of
                        ' DataGridView50. It uses ii as the inner counter so the outer i is
                        ' untouched.
                        Try
                            Dim MyText As String = ""
                            Dim Myd1() As String = DataGridView50(9, i).Value.ToString.Split("^"c)
                            Dim Myd2() As String = DataGridView50(10, i).Value.ToString.Split("^"c)
                            ' The same pairing rule applies: unequal counts leave MyText empty and
                            ' give the "not filled" tooltip.
                            If Myd1.Length = Myd2.Length Then
                                For ii = 0 To Myd1.Length - 1
                                    MyText = MyText + Myd1(ii) + " - " + Myd2(ii) + vbCr
                                Next
                            End If
                            If MyText = "" Then
                                Редактор_БАЗЫ_Info.DataGridView2(0, 6).ToolTipText = "Свойства не заполнены!"
                            Else
                                Редактор_БАЗЫ_Info.DataGridView2(0, 6).ToolTipText = MyText
                            End If
                        Catch z As Exception

                        End Try

                        Редактор_БАЗЫ_Info.DataGridView2(1, 7).Value = "Завод-изготовитель"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 7).Value = DataGridView50(11, i).Value
                        Редактор_БАЗЫ_Info.DataGridView2(1, 8).Value = "Картинка"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 8).Value = DataGridView50(12, i).Value
                        Редактор_БАЗЫ_Info.DataGridView2(1, 9).Value = "ГОСТ"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 9).Value = DataGridView50(13, i).Value
                        Редактор_БАЗЫ_Info.DataGridView2(1, 10).Value = "Единица измерения"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 10).Value = DataGridView50(14, i).Value

                        Редактор_БАЗЫ_Info.DataGridView2(1, 11).Value = "Аналоги позиции"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 11).Value = "наведите на ячейку мышь..."
                        ' Same analogue handling as the first sheet. A Nothing cell leaves this
                        ' tooltip unset, and that affects the tooltip comparison at row 11 further
                        ' down.
                        Try
                            Dim MyText As String = DataGridView50(15, i).Value.ToString.Replace("^", vbCr)
                            If MyText = "" Then
                                Редактор_БАЗЫ_Info.DataGridView2(0, 11).ToolTipText = "Аналоги не заполнены!"
                            Else
                                Редактор_БАЗЫ_Info.DataGridView2(0, 11).ToolTipText = MyText
                            End If
                        Catch z As Exception

                        End Try

                        Редактор_БАЗЫ_Info.DataGridView2(1, 12).Value = "Напряжение, кВ"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 12).Value = DataGridView50(16, i).Value
                        Редактор_БАЗЫ_Info.DataGridView2(1, 13).Value = "Список проводов магистрали"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 13).Value = "наведите на ячейку мышь..."
                        ' Because "0" is normalised to empty on both sheets, a "0" on one side and
                        ' an empty cell on the other give the same tooltip and count as equal.
                        Try
                            Dim MyText As String = DataGridView50(17, i).Value.ToString.Replace("^", vbCr)
                            If MyText = "0" Then
                                MyText = ""
                            End If
                            If MyText = "" Then
                                Редактор_БАЗЫ_Info.DataGridView2(0, 13).ToolTipText = "Провода не заполнены!"
                            Else
                                Редактор_БАЗЫ_Info.DataGridView2(0, 13).ToolTipText = MyText
                            End If
                        Catch z As Exception

                        End Try

                        Редактор_БАЗЫ_Info.DataGridView2(1, 14).Value = "Список проводов ответвления"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 14).Value = "наведите на ячейку мышь..."
                        ' Same as the trunk-wire block above, using column 18 for row 14.
                        Try
                            Dim MyText As String = DataGridView50(18, i).Value.ToString.Replace("^", vbCr)
                            If MyText = "0" Then
                                MyText = ""
                            End If
                            If MyText = "" Then
                                Редактор_БАЗЫ_Info.DataGridView2(0, 14).ToolTipText = "Провода не заполнены!"
                            Else
                                Редактор_БАЗЫ_Info.DataGridView2(0, 14).ToolTipText = MyText
                            End If
                        Catch z As Exception

                        End Try

                        Редактор_БАЗЫ_Info.DataGridView2(1, 15).Value = "Наименование по СТО"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 15).Value = Convert.ToString(DataGridView50(19, i).Value).Replace("^", " - ")
                        Редактор_БАЗЫ_Info.DataGridView2(1, 16).Value = "Позиция заменена на:"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 16).Value = DataGridView50(20, i).Value
                        Редактор_БАЗЫ_Info.DataGridView2(1, 17).Value = "Если комплект, то состав"
                        ' Same kit rule as the first sheet. An exception here escapes to the outer
                        ' Catch, which drops the comparison and also skips showing the form.
                        If DataGridView50(21, i).Value = "" Then
                            Редактор_БАЗЫ_Info.DataGridView2(0, 17).Value = "Не комплект!"
                        Else
                            Редактор_БАЗЫ_Info.DataGridView2(0, 17).Value = DataGridView50(21, i).Value.ToString.Replace("^", " + ")
                        End If
                        Редактор_БАЗЫ_Info.DataGridView2(1, 18).Value = "Код/артикул"
                        Редактор_БАЗЫ_Info.DataGridView2(0, 18).Value = DataGridView50(22, i).Value
                        Редактор_БАЗЫ_Info.DataGridView2(1, 19).Value = "Дополнительно"

                        Редактор_БАЗЫ_Info.DataGridView2(0, 19).Value = DataGridView50(23, i).Value
                        ' The marks are written into column 2 of the first grid, which only
                        ' becomes visible once a match is found. If any comparison throws, the
                        ' local Catch stops the remaining marks, but the two-sheet layout below is
                        ' still applied.
                        Try
                            For ii = 0 To 19
                                ' Values are compared as Objects with late binding. A differing
                                ' row gets the unequal image, and both values turn red. Rows 6,
                                ' 11, 13 and 14 hold the same hint text on both sides, so this
                                ' loop always marks them equal; the tooltip checks below decide
                                ' them again.
                                If Редактор_БАЗЫ_Info.DataGridView1(1, ii).Value = Редактор_БАЗЫ_Info.DataGridView2(0, ii).Value Then
                                    Редактор_БАЗЫ_Info.DataGridView1(2, ii).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1(2, ii).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1(1, ii).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2(0, ii).Style.ForeColor = Color.Red
                                End If
                            Next
                            ' The property tooltips match only when every name/value pair and its
                            ' order are the same on both sides. Two "not filled" tooltips also
                            ' count as equal.
                            If Редактор_БАЗЫ_Info.DataGridView1(1, 6).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 6).ToolTipText Then
                                Редактор_БАЗЫ_Info.DataGridView1(2, 6).Value = My.Resources.равно
                            Else
                                Редактор_БАЗЫ_Info.DataGridView1(2, 6).Value = My.Resources.Неравно
                                Редактор_БАЗЫ_Info.DataGridView1(1, 6).Style.ForeColor = Color.Red
                                Редактор_БАЗЫ_Info.DataGridView2(0, 6).Style.ForeColor = Color.Red
                            End If

                            ' The analogue lists are compared line by line through their tooltip
                            ' text, so the same analogues listed in a different order count as
                            ' unequal.
                            If Редактор_БАЗЫ_Info.DataGridView1(1, 11).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 11).ToolTipText Then
                                Редактор_БАЗЫ_Info.DataGridView1(2, 11).Value = My.Resources.равно
                            Else
                                Редактор_БАЗЫ_Info.DataGridView1(2, 11).Value = My.Resources.Неравно
                                Редактор_БАЗЫ_Info.DataGridView1(1, 11).Style.ForeColor = Color.Red
                                Редактор_БАЗЫ_Info.DataGridView2(0, 11).Style.ForeColor = Color.Red
                            End If

                            ' The trunk-wire lists are compared by tooltip, after "0" has been
                            ' normalised to "not filled" on both sides.
                            If Редактор_БАЗЫ_Info.DataGridView1(1, 13).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 13).ToolTipText Then
                                Редактор_БАЗЫ_Info.DataGridView1(2, 13).Value = My.Resources.равно
                            Else
                                Редактор_БАЗЫ_Info.DataGridView1(2, 13).Value = My.Resources.Неравно
                                Редактор_БАЗЫ_Info.DataGridView1(1, 13).Style.ForeColor = Color.Red
                                Редактор_БАЗЫ_Info.DataGridView2(0, 13).Style.ForeColor = Color.Red
                            End If

                            ' The branch-wire lists are compared the same way as the trunk-wire
                            ' lists.
                            If Редактор_БАЗЫ_Info.DataGridView1(1, 14).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 14).ToolTipText Then
                                Редактор_БАЗЫ_Info.DataGridView1(2, 14).Value = My.Resources.равно
                            Else
                                Редактор_БАЗЫ_Info.DataGridView1(2, 14).Value = My.Resources.Неравно
                                Редактор_БАЗЫ_Info.DataGridView1(1, 14).Style.ForeColor = Color.Red
                                Редактор_БАЗЫ_Info.DataGridView2(0, 14).Style.ForeColor = Color.Red
                            End If
                        Catch z As Exception

                        End Try
                        Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                        Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = False
                        Редактор_БАЗЫ_Info.Width = 1200
                        ' The two-sheet layout doubles the width to 1200 while keeping the height
                        ' of 512 set earlier. Jumping out here means any later matching rows are
                        ' never examined.
                        GoTo lStart
                    End If
                Next
' Both the match path and the no-match path meet here, so the title, show and selection steps run
' after every column-25 click that got this far.
lStart:
                Редактор_БАЗЫ_Info.Text = "Информация по позиции каталога"
                ' A visible form is only brought to the front. A hidden one is shown with this
                ' editor as its owner. Afterwards both grids drop their current cell and
                ' selection, so no row appears highlighted.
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
