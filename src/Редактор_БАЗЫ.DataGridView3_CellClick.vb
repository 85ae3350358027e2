' Clicking column 28 of DataGridView3 builds an info window for that row on the shared
' Редактор_БАЗЫ_Info form. The window is a 20-row label and value table in its DataGridView1, and
' packed cell strings are split on "^" into groups and on "*" into fields, then turned into
' readable text or tooltips. The handler then looks in DataGridView30 for the first row whose
' columns 2 and 12, joined, equal those of the clicked row. It fills DataGridView2 the same way
' and marks each row with an equal or unequal image and red text, widening the window only when
' such a row exists. Finally the window is shown or brought forward with nothing selected, and
' every exception ends in an empty Catch block.
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads DataGridView3 by fixed column indexes 2 to 22 and writes the info grids by fixed row
    ''' indexes 0 to 19, so moving or adding a column means changing the indexes both here and in
    ''' the DataGridView30 copy further down.
    ''' </summary>
    Private Sub DataGridView3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        ' Any exception not caught by an inner Try, for example from a header click where
        ' e.RowIndex is -1, lands in the empty Catch at the end, leaving the window partly filled
        ' and not shown or activated.
        Try
            ' Only column 28 opens the window. Dropping both grids to zero rows before setting 20
            ' discards the previous row's values, tooltips and red styles. The hidden comparison
            ' column, collapsed second panel and 600 width are the layout kept when no
            ' DataGridView30 row matches.
            If e.ColumnIndex = 28 Then

                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView1.Columns.Item(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 512
                Редактор_БАЗЫ_Info.DataGridView1(0, 0).Value = "Марка опоры"
                Редактор_БАЗЫ_Info.DataGridView1(1, 0).Value = DataGridView3(2, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 1).Value = "Описание опоры"
                Редактор_БАЗЫ_Info.DataGridView1(1, 1).Value = DataGridView3(3, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 2).Value = "Коичество цепей, шт."
                Редактор_БАЗЫ_Info.DataGridView1(1, 2).Value = DataGridView3(4, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 3).Value = "Варианты стоек"
                Редактор_БАЗЫ_Info.DataGridView1(1, 3).Value = DataGridView3(5, e.RowIndex).Value.ToString.Replace("*", " ").Replace("^", "; ")
                Редактор_БАЗЫ_Info.DataGridView1(0, 4).Value = "Количество стоек, шт."
                Редактор_БАЗЫ_Info.DataGridView1(1, 4).Value = DataGridView3(6, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 5).Value = "Высота подвеса нижнего провода"
                Редактор_БАЗЫ_Info.DataGridView1(1, 5).Value = DataGridView3(7, e.RowIndex).Value.ToString.Replace("^", "; ")
                Редактор_БАЗЫ_Info.DataGridView1(0, 6).Value = "Заглубление стойки, мм"
                Редактор_БАЗЫ_Info.DataGridView1(1, 6).Value = DataGridView3(8, e.RowIndex).Value.ToString.Replace("^", "; ")
                Редактор_БАЗЫ_Info.DataGridView1(0, 7).Value = "Расстояние между стойками, мм"
                Редактор_БАЗЫ_Info.DataGridView1(1, 7).Value = DataGridView3(9, e.RowIndex).Value.ToString.Replace("^", "; ")
                Редактор_БАЗЫ_Info.DataGridView1(0, 8).Value = "Максимальный угол, гр."
                Редактор_БАЗЫ_Info.DataGridView1(1, 8).Value = DataGridView3(10, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 9).Value = "Типовой проект"
                Редактор_БАЗЫ_Info.DataGridView1(1, 9).Value = DataGridView3(12, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 10).Value = "Основная спецификация"
                Редактор_БАЗЫ_Info.DataGridView1(1, 10).Value = "наведите на ячейку мышь..."
                ' Builds the tooltip for the main specification. Each group is a flat run of name,
                ' quantity and unit triples, and groups after the first each get their own
                ' heading. For example, "A*2*шт^B*1*шт" yields "A =2 шт", then the 1ф. heading,
                ' then "B =1 шт", with lines separated by Chr(13).
                Try
                    Dim el As String = "Основная спецификация:" & Chr(13)
                    ' If the cell holds Nothing, ToString throws here and this Try leaves the
                    ' placeholder text in place with no tooltip.
                    Dim el2() As String = DataGridView3(13, e.RowIndex).Value.ToString.Split("^")
                    For el3 As Integer = 0 To el2.Length - 1
                        ' Group 0 sits directly under the opening heading, and groups past index 3
                        ' are appended without a heading of their own.
                        If el3 = 1 Then
                            el &= "1ф. абонентское ответвление:" & Chr(13)
                        End If
                        If el3 = 2 Then
                            el &= "3ф. абонентское ответвление:" & Chr(13)
                        End If
                        If el3 = 3 Then
                            el &= "Магистральное ответвление:" & Chr(13)
                        End If
                        Dim el4() As String = el2(el3).Split("*")
                        ' The inner Try confines a failure to the current group, keeping whatever
                        ' text was already appended.
                        Try
                            ' The bound is a Double, so an incomplete triple is skipped. Seven
                            ' fields give 7/3-1 ≈ 1.33, so el5 runs 0 and 1 and the seventh field
                            ' is ignored. An empty group splits to one field, giving a negative
                            ' bound and no iterations. The Double products are converted to
                            ' Integer indexes implicitly.
                            For el5 As Double = 0 To el4.Length / 3 - 1
                                el &= el4(el5 * 3) & " =" & el4(el5 * 3 + 1) & " " & el4(el5 * 3 + 2) & Chr(13)
                            Next
                        Catch ex As Exception
                        End Try
                    Next
                    ' The message starts with a heading before any item is added, so the cell itself
                    ' is checked for an empty specification.
                    If DataGridView3(13, e.RowIndex).Value.ToString = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1(1, 10).ToolTipText = "Спецификация не заполнена!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1(1, 10).ToolTipText = el
                    End If
                Catch ex As Exception
                End Try
                Редактор_БАЗЫ_Info.DataGridView1(0, 11).Value = "Картинка опоры"
                Редактор_БАЗЫ_Info.DataGridView1(1, 11).Value = DataGridView3(14, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 12).Value = "Выбор опоры для построения"
                Редактор_БАЗЫ_Info.DataGridView1(1, 12).Value = DataGridView3(15, e.RowIndex).Value
                ' Known type codes from column 15 are replaced by full names; any other code stays
                ' exactly as copied on the previous line.
                If DataGridView3(15, e.RowIndex).Value = "ОП" Then Редактор_БАЗЫ_Info.DataGridView1(1, 12).Value = "Опора промежуточная"
                If DataGridView3(15, e.RowIndex).Value = "ОУП" Then Редактор_БАЗЫ_Info.DataGridView1(1, 12).Value = "Опора угловая промежуточная"
                If DataGridView3(15, e.RowIndex).Value = "ОА" Then Редактор_БАЗЫ_Info.DataGridView1(1, 12).Value = "Опора анкерная"
                If DataGridView3(15, e.RowIndex).Value = "ОУА" Then Редактор_БАЗЫ_Info.DataGridView1(1, 12).Value = "Опора угловая анкерная"
                Редактор_БАЗЫ_Info.DataGridView1(0, 13).Value = "Наличие оттяжки"
                ' The entry in column 16 is "count*length", so "2*5000" becomes "2шт.; L=5000 мм".
                ' A blank entry leaves the value cell empty after the reset above.
                If DataGridView3(16, e.RowIndex).Value <> "" Then Редактор_БАЗЫ_Info.DataGridView1(1, 13).Value = DataGridView3(16, e.RowIndex).Value.ToString.Replace("*", "шт.; L=") & " мм"
                Редактор_БАЗЫ_Info.DataGridView1(0, 14).Value = "Дополнительная спецификация"
                Редактор_БАЗЫ_Info.DataGridView1(1, 14).Value = "наведите на ячейку мышь..."
                ' Builds the additional-specification tooltip. Each group starts with a title
                ' field followed by name, quantity and unit triples. A title containing "]" loses
                ' everything up to and including the first "]", so "[x]Title*A*4*шт" yields
                ' "Title:" and then "A =4 шт".
                Try
                    Dim el As String = "Дополнительная спецификация:" & Chr(13)
                    Dim el2() As String = DataGridView3(17, e.RowIndex).Value.ToString.Split("^")
                    For el3 As Integer = 0 To el2.Length - 1
                        Dim el4() As String = el2(el3).Split("*")
                        Try
                            If el4(0).Contains("]") = False Then
                                el &= el4(0) & ":" & Chr(13)
                            Else
                                el &= el4(0).Remove(0, el4(0).IndexOf("]") + 1) & ":" & Chr(13)
                            End If
                            ' The title occupies index 0, so the triples start at index 1 and the
                            ' bound uses Length-1. Four fields give 3/3-1 = 0, one triple at
                            ' indexes 1 to 3; seven fields give two triples.
                            For el5 As Double = 0 To (el4.Length - 1) / 3 - 1
                                el &= el4(el5 * 3 + 1) & " =" & el4(el5 * 3 + 2) & " " & el4(el5 * 3 + 3) & Chr(13)
                            Next
                        Catch ex As Exception
                        End Try
                    Next
                    ' The heading means el is never empty, so the source cell itself decides
                    ' whether the "not filled" text is shown.
                    If DataGridView3(17, e.RowIndex).Value.ToString = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1(1, 14).ToolTipText = "Спецификация не заполнена!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1(1, 14).ToolTipText = el
                    End If
                Catch ex As Exception
                End Try
                Редактор_БАЗЫ_Info.DataGridView1(0, 15).Value = "Расположение провода"
                Редактор_БАЗЫ_Info.DataGridView1(1, 15).Value = "наведите на ячейку мышь..."
                ' Builds the wire placement tooltip, where group 0 is the left side and group 1
                ' the right. Each triple is a name, H and S in millimetres, so "P1*8000*500" gives
                ' "P1 H=8000 мм; S=500 мм". Unlike the two specifications, el starts empty.
                Try
                    Dim el As String = ""
                    If DataGridView3(18, e.RowIndex).Value <> "" Then
                        Dim el2() As String = DataGridView3(18, e.RowIndex).Value.ToString.Split("^")
                        For el3 As Integer = 0 To el2.Length - 1
                            If el3 = 0 Then
                                el &= "Расположение слево:" & Chr(13)
                            End If
                            If el3 = 1 Then
                                el &= "Расположение справо:" & Chr(13)
                            End If
                            Dim el4() As String = el2(el3).Split("*")
                            Try
                                ' Uses the same Double bound as the main specification, so fields
                                ' beyond the last full triple are ignored.
                                For el5 As Double = 0 To el4.Length / 3 - 1
                                    el &= el4(el5 * 3) & " H=" & el4(el5 * 3 + 1) & " мм; S=" & el4(el5 * 3 + 2) & " мм" & Chr(13)
                                Next
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                    ' A non-blank cell always produces group 0 and its heading, so el is empty
                    ' only when column 18 was blank.
                    If el = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1(1, 15).ToolTipText = "НЕ заполнено!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1(1, 15).ToolTipText = el
                    End If
                Catch ex As Exception
                End Try
                Редактор_БАЗЫ_Info.DataGridView1(0, 16).Value = "Дополнительно:"
                ' Column 19 holds "code*length", where codes 0, 1 and 2 pick the three labels
                ' below. For example, "2*1500" gives "Траверса, L=1500 мм", and any other code
                ' leaves the value cell blank.
                If DataGridView3(19, e.RowIndex).Value <> "" Then
                    Dim el As String() = DataGridView3(19, e.RowIndex).Value.ToString.Split("*")
                    If el(0) = "0" Then Редактор_БАЗЫ_Info.DataGridView1(1, 16).Value = "Подкос (отличный от стойки), L=" & el(1) & " мм"
                    If el(0) = "1" Then Редактор_БАЗЫ_Info.DataGridView1(1, 16).Value = "Консоль (освещение), L=" & el(1) & " мм"
                    If el(0) = "2" Then Редактор_БАЗЫ_Info.DataGridView1(1, 16).Value = "Траверса, L=" & el(1) & " мм"
                End If
                Редактор_БАЗЫ_Info.DataGridView1(0, 17).Value = "Вид опоры"
                ' A blank column 20 means square with L=1000, and "1" alone means round with
                ' L=1000. Otherwise it is "code*length", where 0 is square and any other code is
                ' round, so "0*1200" gives "Квадратная, L=1200 мм" and "3*900" gives "Круглая,
                ' L=900 мм".
                If DataGridView3(20, e.RowIndex).Value = "" Then
                    Редактор_БАЗЫ_Info.DataGridView1(1, 17).Value = "Квадратная, L=1000 мм"
                Else
                    If DataGridView3(20, e.RowIndex).Value = "1" Then
                        Редактор_БАЗЫ_Info.DataGridView1(1, 17).Value = "Круглая, L=1000 мм"
                    Else
                        Dim el As String() = DataGridView3(20, e.RowIndex).Value.ToString.Split("*")
                        If el(0) = "0" Then
                            Редактор_БАЗЫ_Info.DataGridView1(1, 17).Value = "Квадратная, L=" & el(1) & " мм"
                        Else
                            Редактор_БАЗЫ_Info.DataGridView1(1, 17).Value = "Круглая, L=" & el(1) & " мм"
                        End If
                    End If
                End If
                Редактор_БАЗЫ_Info.DataGridView1(0, 18).Value = "Дополнительная линия (перспектива)"
                Редактор_БАЗЫ_Info.DataGridView1(1, 18).Value = DataGridView3(21, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 19).Value = "Наличие файла dwg"
                ' Only blank versus non-blank matters here; the column's content itself is not
                ' shown.
                If DataGridView3(22, e.RowIndex).Value = "" Then
                    Редактор_БАЗЫ_Info.DataGridView1(1, 19).Value = "НЕТ"
                Else
                    Редактор_БАЗЫ_Info.DataGridView1(1, 19).Value = "ДА"
                End If
                ' Searches DataGridView30 for a counterpart row. When none matches, the second
                ' grid stays blank and the comparison column and panel stay hidden.
                If DataGridView30.RowCount <> 0 Then
                    For i As Integer = 0 To DataGridView30.RowCount - 1
                        ' With string cells, "+" concatenates, so the key is the column 2 text
                        ' followed by the column 12 text. In DataGridView2 the columns are
                        ' swapped: column 1 holds the label and column 0 the value, which is what
                        ' the comparison below reads.
                        If DataGridView3(2, e.RowIndex).Value + DataGridView3(12, e.RowIndex).Value = DataGridView30(2, i).Value + DataGridView30(12, i).Value Then

                            Редактор_БАЗЫ_Info.DataGridView2(1, 0).Value = "Марка опоры"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 0).Value = DataGridView30(2, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 1).Value = "Описание опоры"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 1).Value = DataGridView30(3, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 2).Value = "Коичество цепей, шт."
                            Редактор_БАЗЫ_Info.DataGridView2(0, 2).Value = DataGridView30(4, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 3).Value = "Варианты стоек"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 3).Value = DataGridView30(5, i).Value.ToString.Replace("*", " ").Replace("^", "; ")
                            Редактор_БАЗЫ_Info.DataGridView2(1, 4).Value = "Количество стоек, шт."
                            Редактор_БАЗЫ_Info.DataGridView2(0, 4).Value = DataGridView30(6, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 5).Value = "Высота подвеса нижнего провода"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 5).Value = DataGridView30(7, i).Value.ToString.Replace("^", "; ")
                            Редактор_БАЗЫ_Info.DataGridView2(1, 6).Value = "Заглубление стойки, мм"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 6).Value = DataGridView30(8, i).Value.ToString.Replace("^", "; ")
                            Редактор_БАЗЫ_Info.DataGridView2(1, 7).Value = "Расстояние между стойками, мм"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 7).Value = DataGridView30(9, i).Value.ToString.Replace("^", "; ")
                            Редактор_БАЗЫ_Info.DataGridView2(1, 8).Value = "Максимальный угол, гр."
                            Редактор_БАЗЫ_Info.DataGridView2(0, 8).Value = DataGridView30(10, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 9).Value = "Типовой проект"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 9).Value = DataGridView30(12, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 10).Value = "Основная спецификация"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 10).Value = "наведите на ячейку мышь..."
                            ' Uses the same decoding as for DataGridView1. The tooltips are later
                            ' compared as whole strings, so any change to the format must be made
                            ' in both places, or identical data will be marked as different.
                            Try
                                Dim el As String = "Основная спецификация:" & Chr(13)
                                Dim el2() As String = DataGridView30(13, i).Value.ToString.Split("^")
                                For e2 As Integer = 0 To el2.Length - 1
                                    If e2 = 1 Then
                                        el &= "1ф. абонентское ответвление:" & Chr(13)
                                    End If
                                    If e2 = 2 Then
                                        el &= "3ф. абонентское ответвление:" & Chr(13)
                                    End If
                                    If e2 = 3 Then
                                        el &= "Магистральное ответвление:" & Chr(13)
                                    End If
                                    Dim el3() As String = el2(e2).Split("*")
                                    Try
                                        ' Uses the same Double bound as above, so incomplete
                                        ' triples are dropped.
                                        For el4 As Double = 0 To el3.Length / 3 - 1
                                            el &= el3(el4 * 3) & " =" & el3(el4 * 3 + 1) & " " & el3(el4 * 3 + 2) & Chr(13)
                                        Next
                                    Catch ex As Exception
                                    End Try
                                Next
                                If DataGridView30(13, i).Value.ToString = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 10).ToolTipText = "Спецификация не заполнена!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 10).ToolTipText = el
                                End If
                            Catch ex As Exception
                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2(1, 11).Value = "Картинка опоры"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 11).Value = DataGridView30(14, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 12).Value = "Выбор опоры для построения"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 12).Value = DataGridView30(15, i).Value
                            ' Uses the same code-to-name mapping as for the clicked row, so equal
                            ' codes produce equal text and compare as equal.
                            If DataGridView30(15, i).Value = "ОП" Then Редактор_БАЗЫ_Info.DataGridView2(0, 12).Value = "Опора промежуточная"
                            If DataGridView30(15, i).Value = "ОУП" Then Редактор_БАЗЫ_Info.DataGridView2(0, 12).Value = "Опора угловая промежуточная"
                            If DataGridView30(15, i).Value = "ОА" Then Редактор_БАЗЫ_Info.DataGridView2(0, 12).Value = "Опора анкерная"
                            If DataGridView30(15, i).Value = "ОУА" Then Редактор_БАЗЫ_Info.DataGridView2(0, 12).Value = "Опора угловая анкерная"
                            Редактор_БАЗЫ_Info.DataGridView2(1, 13).Value = "Наличие оттяжки"
                            If DataGridView30(16, i).Value <> "" Then Редактор_БАЗЫ_Info.DataGridView2(0, 13).Value = DataGridView30(16, i).Value.ToString.Replace("*", "шт.; L=") & " мм"
                            Редактор_БАЗЫ_Info.DataGridView2(1, 14).Value = "Дополнительная спецификация"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 14).Value = "наведите на ячейку мышь..."
                            ' Uses the same title stripping and triple layout as the first
                            ' additional-specification block.
                            Try
                                Dim el As String = "Дополнительная спецификация:" & Chr(13)
                                Dim el2() As String = DataGridView30(17, i).Value.ToString.Split("^")
                                For e2 As Integer = 0 To el2.Length - 1
                                    Dim el3() As String = el2(e2).Split("*")
                                    Try
                                        If el3(0).Contains("]") = False Then
                                            el &= el3(0) & ":" & Chr(13)
                                        Else
                                            el &= el3(0).Remove(0, el3(0).IndexOf("]") + 1) & ":" & Chr(13)
                                        End If
                                        For el4 As Double = 0 To (el3.Length - 1) / 3 - 1
                                            el &= el3(el4 * 3 + 1) & " =" & el3(el4 * 3 + 2) & " " & el3(el4 * 3 + 3) & Chr(13)
                                        Next
                                    Catch ex As Exception
                                    End Try
                                Next
                                If DataGridView30(17, i).Value.ToString = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 14).ToolTipText = "Спецификация не заполнена!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 14).ToolTipText = el
                                End If
                            Catch ex As Exception
                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2(1, 15).Value = "Расположение провода"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 15).Value = "наведите на ячейку мышь..."
                            ' Uses the same left and right placement decoding; el starts empty so
                            ' that the blank check below can rely on it.
                            Try
                                Dim el As String = ""
                                If DataGridView30(18, i).Value <> "" Then
                                    Dim el2() As String = DataGridView30(18, i).Value.ToString.Split("^")
                                    For e2 As Integer = 0 To el2.Length - 1
                                        If e2 = 0 Then
                                            el &= "Расположение слево:" & Chr(13)
                                        End If
                                        If e2 = 1 Then
                                            el &= "Расположение справо:" & Chr(13)
                                        End If
                                        Dim el3() As String = el2(e2).Split("*")
                                        Try
                                            For el4 As Double = 0 To el3.Length / 3 - 1
                                                el &= el3(el4 * 3) & " H=" & el3(el4 * 3 + 1) & " мм; S=" & el3(el4 * 3 + 2) & " мм" & Chr(13)
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    Next
                                End If
                                If el = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 15).ToolTipText = "НЕ заполнено!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 15).ToolTipText = el
                                End If
                            Catch ex As Exception
                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2(1, 16).Value = "Дополнительно:"
                            If DataGridView30(19, i).Value <> "" Then
                                Dim el() As String = DataGridView30(19, i).Value.ToString.Split("*")
                                If el(0) = "0" Then Редактор_БАЗЫ_Info.DataGridView2(0, 16).Value = "Подкос (отличный от стойки), L=" & el(1) & " мм"
                                If el(0) = "1" Then Редактор_БАЗЫ_Info.DataGridView2(0, 16).Value = "Консоль (освещение), L=" & el(1) & " мм"
                                If el(0) = "2" Then Редактор_БАЗЫ_Info.DataGridView2(0, 16).Value = "Траверса, L=" & el(1) & " мм"
                            End If
                            Редактор_БАЗЫ_Info.DataGridView2(1, 17).Value = "Вид опоры"
                            ' Mirrors the shape decoding above, including the L=1000 defaults for
                            ' a blank or "1" entry.
                            If DataGridView30(20, i).Value = "" Then
                                Редактор_БАЗЫ_Info.DataGridView2(0, 17).Value = "Квадратная, L=1000 мм"
                            Else
                                If DataGridView30(20, i).Value = "1" Then
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 17).Value = "Круглая, L=1000 мм"
                                Else
                                    Dim el As String() = DataGridView30(20, i).Value.ToString.Split("*")
                                    If el(0) = "0" Then
                                        Редактор_БАЗЫ_Info.DataGridView2(0, 17).Value = "Квадратная, L=" & el(1) & " мм"
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView2(0, 17).Value = "Круглая, L=" & el(1) & " мм"
                                    End If
                                End If
                            End If
                            Редактор_БАЗЫ_Info.DataGridView2(1, 18).Value = "Дополнительная линия (перспектива)"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 18).Value = DataGridView30(21, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 19).Value = "Наличие файла dwg"
                            If DataGridView30(22, i).Value = "" Then
                                Редактор_БАЗЫ_Info.DataGridView2(0, 19).Value = "НЕТ"
                            Else
                                Редактор_БАЗЫ_Info.DataGridView2(0, 19).Value = "ДА"
                            End If
                            ' Compares the value cells row by row, puts an equal or unequal image
                            ' in DataGridView1 column 2, and colours both values red on a
                            ' mismatch. Rows 10, 14 and 15 hold the same placeholder text on both
                            ' sides, so the loop always marks them equal. Their real content lives
                            ' in the tooltips, which are compared next.
                            Try
                                For i2 As Integer = 0 To 19
                                    If Редактор_БАЗЫ_Info.DataGridView1(1, i2).Value = Редактор_БАЗЫ_Info.DataGridView2(0, i2).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1(2, i2).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1(2, i2).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1(1, i2).Style.ForeColor = Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2(0, i2).Style.ForeColor = Color.Red
                                    End If
                                Next
                                ' Replaces the loop's mark for row 10 using the decoded tooltips.
                                ' Two blank source cells both give the "not filled" text and
                                ' therefore count as equal.
                                If Редактор_БАЗЫ_Info.DataGridView1(1, 10).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 10).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 10).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 10).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1(1, 10).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 10).Style.ForeColor = Color.Red
                                End If
                                ' Applies the same tooltip comparison to the additional
                                ' specification in row 14.
                                If Редактор_БАЗЫ_Info.DataGridView1(1, 14).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 14).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 14).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 14).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1(1, 14).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 14).Style.ForeColor = Color.Red
                                End If
                                ' Applies the same tooltip comparison to wire placement in row 15.
                                If Редактор_БАЗЫ_Info.DataGridView1(1, 15).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2(0, 15).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 15).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1(2, 15).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1(1, 15).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2(0, 15).Style.ForeColor = Color.Red
                                End If
                            Catch ex As Exception
                            End Try
                            Редактор_БАЗЫ_Info.DataGridView1.Columns.Item(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = False
                            Редактор_БАЗЫ_Info.Width = 1200
                            ' The comparison column, second panel and 1200 width are switched on
                            ' only here, while the height stays 512. Exit For keeps later matching
                            ' rows from overwriting the second grid.
                            Exit For
                        End If
                    Next
                End If
                Редактор_БАЗЫ_Info.Text = "Информация по опоре"
                ' Show(Me) makes this form the owner when the window first opens, while an already
                ' visible window is only brought forward. The current cell and selection are
                ' cleared afterwards so no cell starts highlighted.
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
