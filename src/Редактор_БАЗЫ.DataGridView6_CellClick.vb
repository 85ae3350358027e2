' When column 25 of a DataGridView6 row is clicked, the handler copies that row's catalogue fields
' into a twenty-row label/value sheet on Редактор_БАЗЫ_Info and then shows that form. Fields
' stored as "^"-joined lists are turned into line-broken tooltips, and the cell itself holds a
' hover hint. The handler then scans DataGridView50 for the first row with the same key built from
' columns 2, 11 and the column 24 tag. If it finds one, it fills a second sheet with the label and
' value columns swapped, marks each of the twenty rows equal or unequal, and widens the form to
' show both panels. Each step runs inside Try blocks whose Catch is empty, so a failure leaves the
' sheet partly filled, and the form stays hidden if the failure comes before the Show call.
Imports System.Data.SqlServerCe
Imports microsoft.VisualBasic.FileIO

Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every read uses e.RowIndex, so a click on the column header (RowIndex -1) fails at the first
    ''' row read and the outer Catch ends the handler before the form is shown.
    ''' </summary>
    Private Sub DataGridView6_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellClick
        ' The outer Try has an empty Catch, so any error not caught by an inner block silently
        ' abandons the rest of the fill and the showing of the form.
        Try
            ' Only column 25 triggers anything. Setting RowCount to 0 and then to 20 creates fresh
            ' rows in the same Редактор_БАЗЫ_Info object, which drops earlier values, tooltips,
            ' icons and red colouring. The comparison column, second panel and 1200 width stay off
            ' unless a matching DataGridView50 row turns them back on.
            If e.ColumnIndex = 25 Then
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 512
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 0).Value = "Марка позиции"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 0).Value = DataGridView6.Item(2, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 1).Value = "Наименование позиции"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 1).Value = DataGridView6.Item(3, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 2).Value = "Предназначение"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 2).Value = DataGridView6.Item(4, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 3).Value = "Масса, г"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 3).Value = DataGridView6.Item(5, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 4).Value = "Нагрузка (МРН), кН"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 4).Value = DataGridView6.Item(6, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 5).Value = "Тип"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).Value = DataGridView6.Item(7, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 6).Value = "Дополнительные свойства"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).Value = "наведите на ячейку мышь..."
                ' Columns 9 and 10 hold parallel "^"-separated lists of property names and
                ' property values, which are paired up into the tooltip of value row 6.
                Try
                    ' sv stays empty if the two lists differ in length, and that is what triggers
                    ' the fallback message.
                    Dim sv As String = ""
                    ' ToString on a cell whose Value is Nothing throws, and the empty Catch then
                    ' leaves the tooltip of the freshly created row empty.
                    Dim sss1() As String = DataGridView6.Item(9, e.RowIndex).Value.ToString.Split("^")
                    Dim sss2() As String = DataGridView6.Item(10, e.RowIndex).Value.ToString.Split("^")
                    ' Example: "A^B" against "1" gives lengths 2 and 1, so sv stays "" and the
                    ' tooltip says "Свойства не заполнены!". Two empty strings each split into one
                    ' empty element, so sv becomes " - " plus a carriage return and the fallback
                    ' is not used.
                    If sss1.Length = sss2.Length Then

                        For c = 0 To sss1.Length - 1
                            ' Example: "Цвет^Длина" with "серый^5" gives "Цвет - серый", a
                            ' carriage return, "Длина - 5" and a final carriage return.
                            sv = sv & sss1(c) & " - " & sss2(c) & Chr(13)


                        Next c
                    End If

                    ' The emptiness check runs after the loop, so it covers both an empty pairing
                    ' and the case of unequal lengths.
                    If sv = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).ToolTipText = "Свойства не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).ToolTipText = sv

                    End If


                Catch ex As Exception

                End Try
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 7).Value = "Завод-изготовитель"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).Value = DataGridView6.Item(11, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 8).Value = "Картинка"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 8).Value = DataGridView6.Item(12, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 9).Value = "ГОСТ"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 9).Value = DataGridView6.Item(13, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 10).Value = "Единица измерения"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).Value = DataGridView6.Item(14, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 11).Value = "Аналоги позиции"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).Value = "наведите на ячейку мышь..."
                ' Column 15 holds "^"-separated analogues, shown one per line in the tooltip of
                ' value row 11.
                Try
                    Dim av As String = DataGridView6.Item(15, e.RowIndex).Value.ToString.Replace("^", Chr(13))


                    ' Unlike the wire lists below, a value of "0" is not treated as empty here and
                    ' is shown as text.
                    If av = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).ToolTipText = "Аналоги не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).ToolTipText = av

                    End If


                Catch ex As Exception

                End Try
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 12).Value = "Напряжение, кВ"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = DataGridView6.Item(16, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 13).Value = "Список проводов магистрали"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).Value = "наведите на ячейку мышь..."
                ' Column 17 holds the main-line wire list for value row 13, with "^" replaced by
                ' line breaks.
                Try
                    Dim av As String = DataGridView6.Item(17, e.RowIndex).Value.ToString.Replace("^", Chr(13))

                    ' Only a value that is exactly "0" counts as not filled; "0^1" becomes two
                    ' lines and is shown.
                    If av = "0" Then av = ""
                    If av = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).ToolTipText = "Провода не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).ToolTipText = av

                    End If


                Catch ex As Exception

                End Try
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 14).Value = "Список проводов ответвления"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Value = "наведите на ячейку мышь..."
                ' Column 18 holds the branch wire list for value row 14 and follows the same rules
                ' as column 17.
                Try

                    Dim av As String = DataGridView6.Item(18, e.RowIndex).Value.ToString.Replace("^", Chr(13))
                    ' A value of exactly "0" is turned into "" so that it falls through to the
                    ' fallback message below.
                    If av = "0" Then av = ""
                    If av = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = "Провода не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = av

                    End If


                Catch ex As Exception

                End Try
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 15).Value = "Наименование по СТО"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).Value = Convert.ToString(DataGridView6.Item(19, e.RowIndex).Value).Replace("^", " - ")
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 16).Value = "Позиция заменена на:"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 16).Value = DataGridView6.Item(20, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 17).Value = "Если комплект, то состав"
                ' This is a late-bound comparison of the cell Object with "". An empty value shows
                ' "Не комплект!", otherwise the parts are joined with " + " (example: "A^B"
                ' becomes "A + B").
                If DataGridView6.Item(21, e.RowIndex).Value = "" Then
                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = "Не комплект!"
                Else
                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = DataGridView6.Item(21, e.RowIndex).Value.ToString.Replace("^", " + ")
                End If
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 18).Value = "Код/артикул"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 18).Value = DataGridView6.Item(22, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 19).Value = "Дополнительно"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 19).Value = DataGridView6.Item(23, e.RowIndex).Value

                ' The expression parses as (RowCount = 0) = False, so the scan runs only when
                ' DataGridView50 has rows.
                If DataGridView50.RowCount = 0 = False Then
                    ' The scan is linear over DataGridView50 and stops at the first match through
                    ' Exit For.
                    For c = 0 To DataGridView50.RowCount - 1
                        ' The key is the late-bound + of columns 2 and 11, which concatenates them
                        ' when both are strings, plus equality of the column 24 Tag objects. And
                        ' evaluates both sides without short-circuiting.
                        If DataGridView6.Item(2, e.RowIndex).Value + DataGridView6.Item(11, e.RowIndex).Value = DataGridView50.Item(2, c).Value + DataGridView50.Item(11, c).Value And DataGridView6.Item(24, e.RowIndex).Tag = DataGridView50.Item(24, c).Tag Then
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 0).Value = "Марка позиции"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 0).Value = DataGridView50.Item(2, c).Value

                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 1).Value = "Наименование позиции"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 1).Value = DataGridView50.Item(3, c).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 2).Value = "Предназначение"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 2).Value = DataGridView50.Item(4, c).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 3).Value = "Масса, г"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 3).Value = DataGridView50.Item(5, c).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 4).Value = "Нагрузка (МРН), кН"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 4).Value = DataGridView50.Item(6, c).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 5).Value = "Тип"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).Value = DataGridView50.Item(7, c).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 6).Value = "Дополнительные свойства"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).Value = "наведите на ячейку мышь..."

                            ' This mirrors the properties block above for row c of DataGridView50,
                            ' writing into DataGridView2 column 0, because that grid holds values
                            ' in column 0 and labels in column 1.
                            Try
                                Dim sv As String = ""
                                ' As on the left side, a Nothing cell throws here and the tooltip
                                ' of value row 6 stays empty.
                                Dim s1() As String = DataGridView50.Item(9, c).Value.ToString.Split("^")
                                Dim s2() As String = DataGridView50.Item(10, c).Value.ToString.Split("^")
                                ' Lists of unequal length again leave sv empty and produce the
                                ' fallback text.
                                If s1.Length = s2.Length Then

                                    For v = 0 To s1.Length - 1
                                        ' The line format matches the left side exactly, so that
                                        ' the tooltip comparison at row 6 below can compare the
                                        ' two strings directly.
                                        sv = sv & s1(v) & " - " & s2(v) & Chr(13)


                                    Next v
                                End If

                                ' An empty sv gives the same fallback text as on the left, so two
                                ' rows with no properties compare equal.
                                If sv = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).ToolTipText = "Свойства не заполнены!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).ToolTipText = sv

                                End If


                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 7).Value = "Завод-изготовитель"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).Value = DataGridView50.Item(11, c).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 8).Value = "Картинка"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 8).Value = DataGridView50.Item(12, c).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 9).Value = "ГОСТ"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 9).Value = DataGridView50.Item(13, c).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 10).Value = "Единица измерения"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).Value = DataGridView50.Item(14, c).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 11).Value = "Аналоги позиции"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).Value = "наведите на ячейку мышь..."
                            ' Column 15 of the matching row fills the analogue tooltip of value
                            ' row 11 in DataGridView2.
                            Try
                                ' The "^" marks become line breaks, the same as on the left, so
                                ' the two tooltips stay comparable.
                                Dim av As String = DataGridView50.Item(15, c).Value.ToString.Replace("^", Chr(13))

                                If av = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).ToolTipText = "Аналоги не заполнены!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).ToolTipText = av

                                End If


                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 12).Value = "Напряжение, кВ"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = DataGridView50.Item(16, c).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 13).Value = "Список проводов магистрали"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).Value = "наведите на ячейку мышь..."
                            ' Column 17 of the matching row fills the main-line wire tooltip of
                            ' value row 13.
                            Try
                                Dim av As String = DataGridView50.Item(17, c).Value.ToString.Replace("^", Chr(13))
                                ' "0" is normalised to "" in the same way as on the left side.
                                If av = "0" Then av = ""
                                If av = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).ToolTipText = "Провода не заполнены!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).ToolTipText = av

                                End If


                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 14).Value = "Список проводов ответвления"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Value = "наведите на ячейку мышь..."
                            Try
                                ' Column 18 of the matching row fills the branch wire tooltip of
                                ' value row 14.
                                Dim av As String = DataGridView50.Item(18, c).Value.ToString.Replace("^", Chr(13))
                                ' A value of exactly "0" becomes "" here, so it compares equal to
                                ' an empty or "0" value on the left.
                                If av = "0" Then av = ""
                                If av = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText = "Провода не заполнены!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText = av

                                End If


                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 15).Value = "Наименование по СТО"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).Value = Convert.ToString(DataGridView50.Item(19, c).Value).Replace("^", " - ")
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 16).Value = "Позиция заменена на:"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 16).Value = DataGridView50.Item(20, c).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 17).Value = "Если комплект, то состав"
                            ' This is the same late-bound check against "" as on the left, so both
                            ' sides render the kit composition identically.
                            If DataGridView50.Item(21, c).Value = "" Then
                                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = "Не комплект!"
                            Else
                                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = DataGridView50.Item(21, c).Value.ToString.Replace("^", " + ")
                            End If

                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 18).Value = "Код/артикул"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 18).Value = DataGridView50.Item(22, c).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 19).Value = "Дополнительно"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 19).Value = DataGridView50.Item(23, c).Value

                            ' Any exception here skips the rest of the comparison marking, but the
                            ' panel is still widened below.
                            Try
                                ' Each of rows 0–19 compares left value column 1 with right value
                                ' column 0. Rows 6, 11, 13 and 14 hold the same hover hint on both
                                ' sides, so their real comparison is redone on tooltips after the
                                ' loop.
                                For Z = 0 To 19

                                    ' Late-bound equality of the two cell Objects decides the
                                    ' equal or unequal icon, and a difference colours both value
                                    ' cells red.
                                    If Редактор_БАЗЫ_Info.DataGridView1.Item(1, Z).Value = Редактор_БАЗЫ_Info.DataGridView2.Item(0, Z).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, Z).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, Z).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, Z).Style.ForeColor = Drawing.Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, Z).Style.ForeColor = Drawing.Color.Red

                                    End If
                                Next Z
                                ' The tooltips of row 6 are compared and the icon is overwritten,
                                ' because the loop above only compared identical hint texts.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 6).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 6).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).Style.ForeColor = Drawing.Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).Style.ForeColor = Drawing.Color.Red

                                End If
                                ' Same tooltip comparison for the analogue lists in row 11.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 11).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 11).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).Style.ForeColor = Drawing.Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).Style.ForeColor = Drawing.Color.Red

                                End If
                                ' Same tooltip comparison for the main-line wire lists in row 13.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 13).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 13).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).Style.ForeColor = Drawing.Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).Style.ForeColor = Drawing.Color.Red

                                End If
                                ' Same tooltip comparison for the branch wire lists in row 14.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 14).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 14).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Style.ForeColor = Drawing.Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Style.ForeColor = Drawing.Color.Red

                                End If
                            Catch ex As Exception

                            End Try

                            Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = False
                            Редактор_БАЗЫ_Info.Width = 1200

                            ' Stopping at the first match keeps a later matching row from
                            ' overwriting DataGridView2 and the comparison marks.
                            Exit For
                        End If
                    Next c

                End If
                Редактор_БАЗЫ_Info.Text = "Информация по позиции каталога"
                ' An already visible window is only brought to the front, otherwise it is shown
                ' with this form as its owner. Its current cells and selections are then cleared
                ' so that no cell appears highlighted.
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
        Exit Sub
    End Sub
End Class
