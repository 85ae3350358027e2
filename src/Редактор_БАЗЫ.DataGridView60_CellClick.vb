' Handles clicks in the two imported-fittings grids. A click in column 25 fills the info window
' with the clicked row, shown next to the matching catalogue row from DataGridView5. A click in
' column 26 on a row whose column-24 Tag is "2" appends that row to the Каталог table and saves
' it. Both branches read the same column layout: mark in column 2, manufacturer in column 11, and
' match status kept as a string Tag ("0", "1" or "2") on column 24, which also drives the icons
' and the red or black text. The outer Try swallows every error, so the toolbar hidden during a
' save is restored afterwards on every path.
Imports System.Data.OleDb
Imports System.Math
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Imports System.Management


Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves both grids. The column indexes below refer to whichever grid raised the click,
    ''' because the local variable is taken from sender. A click on a header row gives a RowIndex of
    ''' -1, so the first cell read throws and is absorbed by the outer Catch.
    ''' </summary>
    Private Sub DataGridView60_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView60.CellClick, DataGridView50.CellClick
        ' Видимая сетка загруженной арматуры - DataGridView50, ее столбцы те же.
        Dim DataGridView60 As DataGridView = sender
        ' Every failure inside, including the rethrow after a failed save, lands in the empty
        ' Catch at the end. Execution then continues to the toolbar restore that follows it.
        Try
            ' Column 25 opens the comparison window. Setting RowCount to 0 before 20 recreates the
            ' rows, which clears the values, tooltips and red fore colours left by the previous
            ' click. The icon column and the catalogue pane start hidden and are shown only if a
            ' catalogue match is found.
            If e.ColumnIndex = 25 Then
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 20

                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = True

                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 512

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 0).Value = "Марка позиции"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 0).Value = DataGridView60.Item(2, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 1).Value = "Наименование позиции"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 1).Value = DataGridView60.Item(3, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 2).Value = "Предназначение"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 2).Value = DataGridView60.Item(4, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 3).Value = "Масса, г"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 3).Value = DataGridView60.Item(5, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 4).Value = "Нагрузка (МРН), кН"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 4).Value = DataGridView60.Item(6, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 5).Value = "Тип"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).Value = DataGridView60.Item(7, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 6).Value = "Дополнительные свойства"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).Value = "наведите на ячейку мышь..."
                ' Properties and their values sit in two parallel columns, 9 and 10, delimited by
                ' "^". They are paired index by index into a tooltip with one "name - value" line
                ' per pair. If either cell is Nothing, ToString throws here and the tooltip stays
                ' blank.
                Try
                    Dim ss22 As String = ""
                    ' For example, props "Ø^L" and vals "16^120" give "Ø - 16" and "L - 120", each
                    ' followed by a carriage return. Two empty cells each split into one empty
                    ' element, which yields " - " plus a carriage return rather than the
                    ' placeholder text.
                    Dim props = DataGridView60.Item(9, e.RowIndex).Value.ToString.Split("^")
                    Dim vals = DataGridView60.Item(10, e.RowIndex).Value.ToString.Split("^")
                    ' If the counts differ, for example three names against two values, nothing is
                    ' paired and the "not filled" tooltip is shown.
                    If props.Length = vals.Length Then
                        For i = 0 To props.Length - 1
                            ss22 = ss22 + props(i) + " - " + vals(i) + vbCr
                        Next
                    End If
                    ' The cell itself always shows the hover hint; the real content is only in the
                    ' tooltip. That is why rows 6, 11, 13 and 14 are compared separately by
                    ' tooltip further down.
                    If ss22 = "" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).ToolTipText = "Свойства не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).ToolTipText = ss22
                    End If
                Catch ex As Exception

                End Try
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 7).Value = "Завод-изготовитель"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).Value = DataGridView60.Item(11, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 8).Value = "Картинка"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 8).Value = DataGridView60.Item(12, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 9).Value = "ГОСТ"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 9).Value = DataGridView60.Item(13, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 10).Value = "Единица измерения"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).Value = DataGridView60.Item(14, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 11).Value = "Аналоги позиции"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).Value = "наведите на ячейку мышь..."
                ' Analogues are stored "^"-delimited and shown one per line in the tooltip.
                Try
                    Dim zz11 As String = DataGridView60.Item(15, e.RowIndex).Value.ToString.Replace("^", vbCr)
                    If zz11 = "" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).ToolTipText = "Аналоги не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).ToolTipText = zz11
                    End If
                Catch ex As Exception

                End Try
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 12).Value = "Напряжение, кВ"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = DataGridView60.Item(16, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 13).Value = "Список проводов магистрали"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).Value = "наведите на ячейку мышь..."
                ' A stored "0" is treated the same as an empty wire list.
                Try
                    Dim zz22 As String = DataGridView60.Item(17, e.RowIndex).Value.ToString.Replace("^", vbCr)
                    If zz22 = "0" Then
                        zz22 = ""
                    End If
                    If zz22 = "" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).ToolTipText = "Провода не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).ToolTipText = zz22
                    End If
                Catch ex As Exception

                End Try
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 14).Value = "Список проводов ответвления"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Value = "наведите на ячейку мышь..."
                ' Same handling as the main-line wire list: "0" or empty shows the "not filled"
                ' hint.
                Try
                    Dim zz33 As String = DataGridView60.Item(18, e.RowIndex).Value.ToString.Replace("^", vbCr)
                    If zz33 = "0" Then
                        zz33 = ""
                    End If
                    If zz33 = "" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText = "Провода не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText = zz33
                    End If
                Catch ex As Exception

                End Try
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 15).Value = "Наименование по СТО"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).Value = Convert.ToString(DataGridView60.Item(19, e.RowIndex).Value).Replace("^", " - ")
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 16).Value = "Позиция заменена на:"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 16).Value = DataGridView60.Item(20, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 17).Value = "Если комплект, то состав"
                ' Convert.ToString turns DBNull and Nothing into an empty string, so a missing kit
                ' list shows "Не комплект!" instead of throwing. A filled list such as "A^B" shows
                ' as "A + B".
                If Convert.ToString(DataGridView60.Item(21, e.RowIndex).Value) = "" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = "Не комплект!"
                Else
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = DataGridView60.Item(21, e.RowIndex).Value.ToString.Replace("^", " + ")
                End If
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 18).Value = "Код/артикул"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 18).Value = DataGridView60.Item(22, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 19).Value = "Дополнительно"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 19).Value = DataGridView60.Item(23, e.RowIndex).Value


                ' Looks for the catalogue row with the same mark and manufacturer (columns 2 and
                ' 11, each compared on its own) and the same status tag in column 24. Only the first match is shown.
                ' With no match the window stays 600 pixels wide with the catalogue pane
                ' collapsed.
                If DataGridView5.RowCount <> 0 Then
                    ' The three conditions are joined with And, not AndAlso, so all three
                    ' comparisons run for every row. The Tag comparison is on Object, so an
                    ' untagged row matches only another untagged row.
                    For i = 0 To DataGridView5.RowCount - 1
                        If Convert.ToString(DataGridView60.Item(2, e.RowIndex).Value) = Convert.ToString(DataGridView5.Item(2, i).Value) And Convert.ToString(DataGridView60.Item(11, e.RowIndex).Value) = Convert.ToString(DataGridView5.Item(11, i).Value) And DataGridView60.Item(24, e.RowIndex).Tag = DataGridView5.Item(24, i).Tag Then

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 0).Value = "Марка позиции"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 0).Value = DataGridView5.Item(2, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 1).Value = "Наименование позиции"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 1).Value = DataGridView5.Item(3, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 2).Value = "Предназначение"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 2).Value = DataGridView5.Item(4, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 3).Value = "Масса, г"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 3).Value = DataGridView5.Item(5, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 4).Value = "Нагрузка (МРН), кН"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 4).Value = DataGridView5.Item(6, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 5).Value = "Тип"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).Value = DataGridView5.Item(7, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 6).Value = "Дополнительные свойства"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).Value = "наведите на ячейку мышь..."
                            ' Identical pairing to the left-hand side, but reading the catalogue
                            ' row i. The two tooltips are later compared as whole strings.
                            Try
                                Dim ss As String = ""
                                Dim props = DataGridView5.Item(9, i).Value.ToString.Split("^")
                                Dim vals = DataGridView5.Item(10, i).Value.ToString.Split("^")
                                If props.Length = vals.Length Then
                                    For ii = 0 To props.Length - 1
                                        ss = ss + props(ii) + " - " + vals(ii) + vbCr
                                    Next
                                End If
                                If ss = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).ToolTipText = "Свойства не заполнены!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).ToolTipText = ss
                                End If
                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 7).Value = "Завод-изготовитель"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).Value = DataGridView5.Item(11, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 8).Value = "Картинка"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 8).Value = DataGridView5.Item(12, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 9).Value = "ГОСТ"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 9).Value = DataGridView5.Item(13, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 10).Value = "Единица измерения"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).Value = DataGridView5.Item(14, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 11).Value = "Аналоги позиции"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).Value = "наведите на ячейку мышь..."
                            ' The catalogue analogues go through the same "^"-to-line-break
                            ' conversion as the imported side, so equal stored text gives equal
                            ' tooltips.
                            Try
                                Dim zz As String = DataGridView5.Item(15, i).Value.ToString.Replace("^", vbCr)
                                If zz = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).ToolTipText = "Аналоги не заполнены!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).ToolTipText = zz
                                End If
                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 12).Value = "Напряжение, кВ"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = DataGridView5.Item(16, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 13).Value = "Список проводов магистрали"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).Value = "наведите на ячейку мышь..."
                            ' Applies the same "0"-to-empty rule as the imported side, so "0" on
                            ' one side and an empty cell on the other compare as equal.
                            Try
                                Dim zz2 As String = DataGridView5.Item(17, i).Value.ToString.Replace("^", vbCr)
                                If zz2 = "0" Then
                                    zz2 = ""
                                End If
                                If zz2 = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).ToolTipText = "Провода не заполнены!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).ToolTipText = zz2
                                End If
                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 14).Value = "Список проводов ответвления"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Value = "наведите на ячейку мышь..."
                            ' Branch-line wires use the same normalisation as the main-line list.
                            Try
                                Dim zz3 As String = DataGridView5.Item(18, i).Value.ToString.Replace("^", vbCr)
                                If zz3 = "0" Then
                                    zz3 = ""
                                End If
                                If zz3 = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = "Провода не заполнены!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = zz3
                                End If
                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 15).Value = "Наименование по СТО"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).Value = Convert.ToString(DataGridView5.Item(19, i).Value).Replace("^", " - ")
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 16).Value = "Позиция заменена на:"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 16).Value = DataGridView5.Item(20, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 17).Value = "Если комплект, то состав"
                            ' The kit text is built exactly as on the imported side, so both show
                            ' "Не комплект!" when empty and otherwise compare as equal strings.
                            If Convert.ToString(DataGridView5.Item(21, i).Value) = "" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = "Не комплект!"
                            Else
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = DataGridView5.Item(21, i).Value.ToString.Replace("^", " + ")
                            End If
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 18).Value = "Код/артикул"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 18).Value = DataGridView5.Item(22, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 19).Value = "Дополнительно"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 19).Value = DataGridView5.Item(23, i).Value

                            ' Marks each of the 20 rows with an equal or unequal icon in column 2
                            ' and paints differing cells red in both grids. The Catch wraps the
                            ' whole block, so one comparison that throws leaves the remaining rows
                            ' without an icon.
                            Try
                                For qwe = 0 To 19
                                    ' Rows 6, 11, 13 and 14 hold the same hover hint on both
                                    ' sides, so this loop always marks them equal. The four checks
                                    ' that follow overwrite those icons using the tooltips
                                    ' instead.
                                    If Редактор_БАЗЫ_Info.DataGridView1.Item(1, qwe).Value = Редактор_БАЗЫ_Info.DataGridView2.Item(0, qwe).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, qwe).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, qwe).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, qwe).Style.ForeColor = Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, qwe).Style.ForeColor = Color.Red
                                    End If
                                Next
                                ' Property lists are compared through the tooltip text built
                                ' above, not the cell value.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 6).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 6).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).Style.ForeColor = Color.Red
                                End If
                                ' Analogue lists are compared by tooltip in the same way.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 11).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 11).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).Style.ForeColor = Color.Red
                                End If
                                ' Main-line wire lists are compared by their normalised tooltip
                                ' text.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 13).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 13).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).Style.ForeColor = Color.Red
                                End If
                                ' Branch-line wire lists are compared by their normalised tooltip
                                ' text.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 14).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 14).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Style.ForeColor = Color.Red
                                End If
                            Catch ex As Exception

                            End Try

                            Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = False

                            Редактор_БАЗЫ_Info.Width = 1200
                            ' Only the first catalogue row satisfying all three keys is displayed;
                            ' later duplicates are ignored.
                            Exit For
                        End If

                    Next

                End If


                Редактор_БАЗЫ_Info.Text = "Информация по позиции каталога"
                ' Show(Me) makes this form the owner on first display; an already open window is
                ' only brought forward. Its contents were refilled above in either case.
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
            ' Column 26 is the add-to-catalogue action. It is honoured only for rows tagged "2";
            ' any other tag makes the click do nothing except the final toolbar restore.
            If e.ColumnIndex = 26 Then
                ' The Tag is compared as Object with a String, so a Tag of Nothing does not equal
                ' "2" and is ignored.
                If DataGridView60.Item(24, e.RowIndex).Tag = "2" Then

                    ' String + Object concatenation; a DBNull mark would throw here and end the
                    ' handler through the outer Catch.
                    Dim sss2 As String = "Вы уверены, что хотите добавить позицию " + vbCr + DataGridView60.Item(2, e.RowIndex).Value + " ???"
                    Dim szTitle2 As String = "Сообщение"
                    ' TopMostMsg is combined into the style flags alongside the Yes/No/Cancel
                    ' buttons and the question icon.
                    Dim iResponse2 As MsgBoxResult = MsgBox(sss2, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, szTitle2)

                    ' Only Yes continues. Exit Try skips straight past the Catch to the toolbar
                    ' restore.
                    If iResponse2 = vbNo Or iResponse2 = vbCancel Or iResponse2 = vbAbort Or iResponse2 = vbIgnore Then
                        Exit Try
                    End If

                    ' Swaps the toolbar into its busy state. Me.Update repaints it at once, before
                    ' the long work below blocks the UI thread.
                    ToolStripTextBox1.Visible = True
                    ToolStripLabel1.Visible = False
                    ToolStripButton14.Visible = False
                    ToolStripSplitButton1.Visible = False
                    Me.Update()

                    ' Runs before the snapshot below, so the snapshot records DataGridView5 as it
                    ' stands with index 0 selected.
                    If ComboBox21.SelectedIndex <> 0 Then
                        ComboBox21.SelectedIndex = 0
                    End If


                    ' Dropping the current cell means no cell is left in edit or selected state
                    ' during the add and the re-tagging that follows.
                    DataGridView5.CurrentCell = Nothing
                    ' Snapshot of the catalogue grid: column 1 value and column-24 Tag per row.
                    ' Tags, icons and fore colours are not part of the bound table, so they are
                    ' written back from this array after the save. IL fixes the snapshot size
                    ' before the new row exists.
                    Dim aa(DataGridView5.RowCount - 1, 2) As String
                    Dim IL As Integer = DataGridView5.RowCount - 1
                    Dim nn As Integer = 0
                    Dim maxx As Integer = 0
                    ' Default row to copy when the lookup below finds no match.
                    Dim ii As Integer = e.RowIndex
                    ' Finds the imported-list row by mark (column 2) and manufacturer
                    ' (column 11), the same key used to match catalogue rows above. If nothing
                    ' matches, ii keeps the clicked row's index, and that row of DataGridView50 is
                    ' the one copied.
                    For i = 0 To DataGridView50.RowCount - 1
                        If Convert.ToString(DataGridView50.Item(2, i).Value) = Convert.ToString(DataGridView60.Item(2, e.RowIndex).Value) And Convert.ToString(DataGridView50.Item(11, i).Value) = Convert.ToString(DataGridView60.Item(11, e.RowIndex).Value) Then
                            ii = i
                            Exit For
                        End If
                    Next

                    ' nn starts at 0, so this branch runs: it takes the snapshot and computes the
                    ' next id. The Else would only add 1 to maxx.
                    If nn = 0 Then
                        For i = 0 To DataGridView5.RowCount - 1
                            aa(i, 0) = DataGridView5.Item(1, i).Value
                            aa(i, 1) = DataGridView5.Item(24, i).Tag
                        Next

                        Try
                            ' Takes the largest value in column 0 of Каталог. For ids 3, 7 and 5
                            ' maxx becomes 7 and the new row gets 8; an empty table gives 1. If a
                            ' value cannot be compared, scanning stops and the largest value seen
                            ' so far is used.
                            For i = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                If Database1DataSet1.Каталог.Rows(i).Item(0) > maxx Then
                                    maxx = Database1DataSet1.Каталог.Rows(i).Item(0)
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                        maxx = maxx + 1
                        nn = 1
                    Else
                        maxx = maxx + 1
                    End If

                    ' Grid column k+1 is copied into table column k, for table columns 1 to 22.
                    ' Table column 7 (grid column 8) is not set here and keeps the new row's
                    ' default.
                    Dim marc = Database1DataSet1.Каталог.NewRow()
                    With marc
                        .Item(0) = maxx
                        .Item(1) = DataGridView50.Item(2, ii).Value
                        .Item(2) = DataGridView50.Item(3, ii).Value
                        .Item(3) = DataGridView50.Item(4, ii).Value
                        .Item(4) = DataGridView50.Item(5, ii).Value
                        .Item(5) = DataGridView50.Item(6, ii).Value
                        .Item(6) = DataGridView50.Item(7, ii).Value
                        .Item(8) = DataGridView50.Item(9, ii).Value
                        .Item(9) = DataGridView50.Item(10, ii).Value
                        .Item(10) = DataGridView50.Item(11, ii).Value
                        .Item(11) = DataGridView50.Item(12, ii).Value
                        .Item(12) = DataGridView50.Item(13, ii).Value
                        .Item(13) = DataGridView50.Item(14, ii).Value
                        .Item(14) = DataGridView50.Item(15, ii).Value
                        .Item(15) = DataGridView50.Item(16, ii).Value
                        .Item(16) = DataGridView50.Item(17, ii).Value
                        .Item(17) = DataGridView50.Item(18, ii).Value
                        .Item(18) = DataGridView50.Item(19, ii).Value
                        .Item(19) = DataGridView50.Item(20, ii).Value
                        .Item(20) = DataGridView50.Item(21, ii).Value
                        .Item(21) = DataGridView50.Item(22, ii).Value
                        .Item(22) = DataGridView50.Item(23, ii).Value
                    End With
                    ' The row is added with state Added; nothing reaches the database until the
                    ' table adapter Update further down.
                    Database1DataSet1.Каталог.Rows.Add(marc)
                    ' Marks the imported row as matched, using the same Tag, icon, tooltip and
                    ' black text that the re-tagging loop applies for "1". The next click in
                    ' column 26 on this row is therefore ignored.
                    DataGridView50.Item(24, ii).Tag = "1"
                    DataGridView50.Item(24, ii).Value = My.Resources.равно
                    DataGridView50.Item(24, ii).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                    DataGridView50.Item(2, ii).Style.ForeColor = Color.Black
                    DataGridView50.Item(3, ii).Style.ForeColor = Color.Black
                    DataGridView50.Item(0, ii).Style.ForeColor = Color.Black
                    DataGridView50.Item(11, ii).Style.ForeColor = Color.Black

                    ' Empties the action cell so the row no longer shows the add button image.
                    DataGridView50.Item(26, ii).Value = DBNull.Value


                    ' Always true at this point, so the save and the restore of the catalogue grid
                    ' always run.
                    If nn = 1 Then
                        DataGridView5.Update()
                        Try
                            ' Sends the pending insert to the database. On failure, RejectChanges
                            ' on an Added row removes it from the table again. The message box
                            ' reports the error, and Throw passes it to the outer Catch, skipping
                            ' the restore, the toast and the selection.
                            Me.КаталогTableAdapter.Update(Me.Database1DataSet1.Каталог)
                        Catch ex As Exception
                            marc.RejectChanges()
                            MsgBox("Не удалось сохранить позицию: " + ex.Message, MsgBoxStyle.Critical + TopMostMsg, szTitle2)
                            Throw
                        End Try
                        ' Marks every row of Каталог unchanged so a later Update does not insert
                        ' this row a second time.
                        Me.Database1DataSet1.Каталог.AcceptChanges()

                        Try
                            ' Renumbers column 0 from 1 and restores each row's Tag by finding its
                            ' column 1 value in the snapshot. "0" gives the unequal icon and red
                            ' text, "1" the equal icon and black text, and "2" the plus icon and
                            ' red text. The variable ii is reused here as the snapshot index.
                            For i = 0 To DataGridView5.RowCount - 1
                                DataGridView5.Item(0, i).Value = CStr(i + 1)
                                ' Only the first snapshot entry with the same column 1 value is
                                ' applied, because of Exit For.
                                For ii = 0 To IL
                                    If DataGridView5.Item(1, i).Value = aa(ii, 0) Then
                                        DataGridView5.Item(24, i).Tag = aa(ii, 1)
                                        If aa(ii, 1) = "0" Then
                                            DataGridView5.Item(24, i).Value = My.Resources.Неравно
                                            DataGridView5.Item(24, i).ToolTipText = "Позиции НЕ соответствуют!!!"
                                            DataGridView5.Item(2, i).Style.ForeColor = Color.Red
                                            DataGridView5.Item(3, i).Style.ForeColor = Color.Red
                                            DataGridView5.Item(0, i).Style.ForeColor = Color.Red
                                            DataGridView5.Item(11, i).Style.ForeColor = Color.Red
                                        End If
                                        If aa(ii, 1) = "1" Then
                                            DataGridView5.Item(24, i).Value = My.Resources.равно
                                            DataGridView5.Item(24, i).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                            DataGridView5.Item(2, i).Style.ForeColor = Color.Black
                                            DataGridView5.Item(3, i).Style.ForeColor = Color.Black
                                            DataGridView5.Item(0, i).Style.ForeColor = Color.Black
                                            DataGridView5.Item(11, i).Style.ForeColor = Color.Black
                                        End If
                                        If aa(ii, 1) = "2" Then
                                            DataGridView5.Item(24, i).ToolTipText = "Новая позиция арматуры!!!"
                                            DataGridView5.Item(2, i).Style.ForeColor = Color.Red
                                            DataGridView5.Item(3, i).Style.ForeColor = Color.Red
                                            DataGridView5.Item(0, i).Style.ForeColor = Color.Red
                                            DataGridView5.Item(11, i).Style.ForeColor = Color.Red
                                            DataGridView5.Item(24, i).Value = My.Resources.Плюс
                                        End If
                                        Exit For
                                    End If
                                Next
                            Next

                            ' Rows missing from the snapshot are left without a Tag by the loop
                            ' above; this one gives each of them "1", the equal icon and black
                            ' text. The newly added catalogue row is such a row, because the
                            ' snapshot was taken before the add.
                            For i = 0 To DataGridView5.RowCount - 1
                                ' Under late binding Nothing equals "", so both checks catch an
                                ' unset Tag.
                                If DataGridView5.Item(24, i).Tag = "" Or DataGridView5.Item(24, i).Tag = Nothing Then
                                    DataGridView5.Item(24, i).Tag = "1"
                                    DataGridView5.Item(24, i).Value = My.Resources.равно
                                    DataGridView5.Item(24, i).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                    DataGridView5.Item(2, i).Style.ForeColor = Color.Black
                                    DataGridView5.Item(3, i).Style.ForeColor = Color.Black
                                    DataGridView5.Item(0, i).Style.ForeColor = Color.Black
                                    DataGridView5.Item(11, i).Style.ForeColor = Color.Black
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                    End If
                    Try

                        ' Random.Next with equal bounds returns that bound, so the toast always
                        ' gets 2000 as its first argument and a height of 100.
                        Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Позиция добавлена!!!")
                        toast.Height = rng.Next(100, 100)
                        toast.Show()

                    Catch ex As Exception

                    End Try
                    ' Moves the current cell to the first column of the last row. With an empty
                    ' grid the index is -1, the call throws, and the outer Catch takes over.
                    DataGridView5.ClearSelection()
                    DataGridView5.CurrentCell = DataGridView5.Item(0, DataGridView5.RowCount - 1)


                End If
            End If
        Catch ex As Exception

        End Try
        ' Reached after both branches, after the No/Cancel exit and after any swallowed error. It
        ' undoes the busy toolbar state set before the save.
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub



End Class
