' Handles clicks on DataGridView30, whose rows describe poles from a source list, in two ways. A
' click in column 28 fills the Редактор_БАЗЫ_Info form. DataGridView2 gets the clicked row's
' fields as labelled, readable values. If DataGridView3 holds a row whose columns 2 and 12 combine
' to the same value, DataGridView1 gets that row's fields and each pair is marked equal or
' unequal. A click in column 29 on a row tagged "2" copies it into the Опора table of
' Database1DataSet1, together with each post from DataGridView40 and each catalogue item from
' DataGridView50 that it references and that is also tagged "2", then saves the changed tables and
' rebuilds the status icons of DataGridView3, DataGridView4 and DataGridView5. Each row keeps its
' status in a cell's Tag ("0" mismatch, "1" match, "2" new), and the toolbar swap made before
' copying is undone at the No_Add label, which every path reaches.
Imports System.Data.SqlServerCe
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports Newtonsoft
Imports Newtonsoft.Json
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for every cell click, including header clicks where e.RowIndex is -1; both branches
    ''' read cells at e.RowIndex, so a header click throws and ends up in the outer Catch.
    ''' </summary>
    Private Sub DataGridView30_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView30.CellClick

        ' One Try covers both branches; the inner Try blocks let optional sections such as
        ' tooltips fail on malformed text without stopping the rest of the work.
        Try
            ' Column 28 opens the comparison view. Setting RowCount to 0 and then 20 recreates the
            ' rows, so values, tooltips and red styles from the previously shown pole are gone.
            ' The form starts in the narrow single-grid layout (comparison column hidden, Panel1
            ' collapsed, 600 wide) and is widened only when a local match is found below. In
            ' DataGridView2 the labels go in column 1 and the values in column 0.
            If e.ColumnIndex = 28 Then
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView1.Columns.Item(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 512
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 0).Value = "Марка опоры"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 0).Value = DataGridView30.Item(2, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 1).Value = "Описание опоры"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 1).Value = DataGridView30.Item(3, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 2).Value = "Коичество цепей, шт."
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 2).Value = DataGridView30.Item(4, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 3).Value = "Варианты стоек"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 3).Value = DataGridView30.Item(5, e.RowIndex).Value.ToString.Replace("*", " ").Replace("^", "; ")
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 4).Value = "Количество стоек, шт."
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 4).Value = DataGridView30.Item(6, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 5).Value = "Высота подвеса нижнего провода"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).Value = DataGridView30.Item(7, e.RowIndex).Value.ToString.Replace("^", "; ")
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 6).Value = "Заглубление стойки, мм"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).Value = DataGridView30.Item(8, e.RowIndex).Value.ToString.Replace("^", "; ")
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 7).Value = "Расстояние между стойками, мм"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).Value = DataGridView30.Item(9, e.RowIndex).Value.ToString.Replace("^", "; ")
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 8).Value = "Максимальный угол, гр."
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 8).Value = DataGridView30.Item(10, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 9).Value = "Типовой проект"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 9).Value = DataGridView30.Item(12, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 10).Value = "Основная спецификация"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).Value = "наведите на ячейку мышь..."
                ' The main specification in column 13 is too long for a cell, so the cell shows
                ' only a hint and the text goes into its tooltip. The value is split on "^" into
                ' segments, and each segment is a flat "*"-separated list read in triples.
                Try
                    ' Chr(13) is a carriage return; each heading and each triple ends with one, so
                    ' the tooltip shows one entry per line.
                    Dim ttp1 As String = "Основная спецификация:" & Chr(13)
                    Dim ttp0 As String() = DataGridView30.Item(13, e.RowIndex).Value.ToString.Split("^")
                    ' Segment 0 sits directly under the top heading, and segments 1, 2 and 3 get
                    ' the three branch headings. Example: "A*1*B^C*2*D" gives the heading, "A =1
                    ' B", the 1ф. heading and then "C =2 D". A fifth or later segment gets no
                    ' heading of its own and runs on under the previous one.
                    For i As Integer = 0 To ttp0.Length - 1
                        If i = 1 Then
                            ttp1 = ttp1 & "1ф. абонентское ответвление:" & Chr(13)
                        End If
                        If i = 2 Then
                            ttp1 = ttp1 & "3ф. абонентское ответвление:" & Chr(13)
                        End If
                        If i = 3 Then
                            ttp1 = ttp1 & "Магистральное ответвление:" & Chr(13)
                        End If
                        ' Elements k*3, k*3+1 and k*3+2 of a segment become "first =second third"
                        ' on one line.
                        Dim ttp2 As String() = ttp0(i).Split("*")
                        ' An exception while formatting one segment is swallowed here, so the
                        ' segments after it are still listed.
                        Try
                            ' The bound is a Double. With 6 elements, 6/3-1 = 1, so triples 0 and
                            ' 1 are read. With 5 elements the bound is about 0.67, so only triple
                            ' 0 is read and the two leftover elements are ignored. With 2 elements
                            ' the bound is negative and nothing is read.
                            For i2 As Double = 0 To ttp2.Length / 3 - 1
                                ttp1 = ttp1 & ttp2(i2 * 3) & " =" & ttp2(i2 * 3 + 1) & " " & ttp2(i2 * 3 + 2) & Chr(13)
                            Next
                        Catch ex As Exception
                        End Try
                    Next
                    ' The tooltip depends on whether the source cell is empty, not on ttp1,
                    ' because ttp1 always starts with its heading and is never empty.
                    If DataGridView30.Item(13, e.RowIndex).Value.ToString = "" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).ToolTipText = "Спецификация не заполнена!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).ToolTipText = ttp1
                    End If
                Catch ex As Exception

                End Try

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 11).Value = "Картинка опоры"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).Value = DataGridView30.Item(14, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 12).Value = "Выбор опоры для построения"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = DataGridView30.Item(15, e.RowIndex).Value
                ' The four codes ОП, ОУП, ОА and ОУА are replaced by their full names. Any other
                ' value stays in the cell exactly as copied just above.
                If DataGridView30.Item(15, e.RowIndex).Value = "ОП" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = "Опора промежуточная"
                End If
                If DataGridView30.Item(15, e.RowIndex).Value = "ОУП" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = "Опора угловая промежуточная"
                End If
                If DataGridView30.Item(15, e.RowIndex).Value = "ОА" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = "Опора анкерная"
                End If
                If DataGridView30.Item(15, e.RowIndex).Value = "ОУА" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = "Опора угловая анкерная"
                End If
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 13).Value = "Наличие оттяжки"
                ' Column 16 is read as count*length: "2*3000" becomes "2шт.; L=3000 мм". An empty
                ' value leaves the cell blank, which is its state after the reset.
                If DataGridView30.Item(16, e.RowIndex).Value <> "" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).Value = DataGridView30.Item(16, e.RowIndex).Value.ToString.Replace("*", "шт.; L=") & " мм"
                End If
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 14).Value = "Дополнительная спецификация"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Value = "наведите на ячейку мышь..."
                ' The additional specification in column 17 also goes into a tooltip. Here every
                ' "^" segment starts with its own heading element, followed by triples, so all
                ' triple offsets are one higher than in the main specification.
                Try
                    ' Each segment below adds its own heading under this top line, instead of
                    ' using fixed headings by position.
                    Dim ttp1 As String = "Дополнительная спецификация:" & Chr(13)
                    Dim ttp0 As String() = DataGridView30.Item(17, e.RowIndex).Value.ToString.Split("^")
                    For i As Integer = 0 To ttp0.Length - 1

                        Dim ttp2 As String() = ttp0(i).Split("*")
                        Try
                            ' A heading without "]" is used as it is. Otherwise everything up to
                            ' and including the first "]" is cut off, so "[k]Title" gives
                            ' "Title:".
                            If Not ttp2(0).Contains("]") Then
                                ttp1 = ttp1 & ttp2(0) & ":" & Chr(13)
                            Else
                                ttp1 = ttp1 & ttp2(0).Remove(0, ttp2(0).IndexOf("]") + 1) & ":" & Chr(13)
                            End If

                            ' Subtracting 1 accounts for the heading. A segment of 7 elements
                            ' gives (7-1)/3-1 = 1, so the triples at 1..3 and 4..6 are read. A
                            ' segment of 5 elements gives about 0.33, so only the first triple is
                            ' read.
                            For i2 As Double = 0 To (ttp2.Length - 1) / 3 - 1
                                ttp1 = ttp1 & ttp2(i2 * 3 + 1) & " =" & ttp2(i2 * 3 + 2) & " " & ttp2(i2 * 3 + 3) & Chr(13)
                            Next
                        Catch ex As Exception
                        End Try
                    Next
                    If DataGridView30.Item(17, e.RowIndex).Value.ToString = "" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText = "Спецификация не заполнена!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText = ttp1
                    End If
                Catch ex As Exception

                End Try

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 15).Value = "Расположение провода"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).Value = "наведите на ячейку мышь..."
                ' Column 18 holds the wire positions. A "^" separates a left-side part and a
                ' right-side part, and each part is a run of triples.
                Try
                    ' Starts empty, unlike the specification texts, so an empty result at the end
                    ' means column 18 had nothing to show.
                    Dim ttp1 As String = ""
                    If DataGridView30.Item(18, e.RowIndex).Value <> "" Then
                        Dim ttp0 As String() = DataGridView30.Item(18, e.RowIndex).Value.ToString.Split("^")
                        For i As Integer = 0 To ttp0.Length - 1
                            ' Segment 0 is labelled as the left side and segment 1 as the right
                            ' side; any further segment is appended without a heading.
                            If i = 0 Then
                                ttp1 = ttp1 & "Расположение слево:" & Chr(13)
                            End If
                            If i = 1 Then
                                ttp1 = ttp1 & "Расположение справо:" & Chr(13)
                            End If

                            Dim ttp2 As String() = ttp0(i).Split("*")
                            Try
                                For i2 As Double = 0 To ttp2.Length / 3 - 1
                                    ' A triple "A*1200*300" becomes "A H=1200 мм; S=300 мм".
                                    ttp1 = ttp1 & ttp2(i2 * 3) & " H=" & ttp2(i2 * 3 + 1) & " мм; S=" & ttp2(i2 * 3 + 2) & " мм" & Chr(13)
                                Next
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                    ' Here the built text decides the tooltip. It is empty only when column 18 was
                    ' empty, because any segment adds at least its heading.
                    If ttp1 = "" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).ToolTipText = "НЕ заполнено!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).ToolTipText = ttp1
                    End If
                Catch ex As Exception

                End Try

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 16).Value = "Дополнительно:"
                ' Column 19 is code*length. Code 0, 1 or 2 picks the label, so "2*1500" reads
                ' "Траверса, L=1500 мм", and any other code leaves the cell blank. A non-empty
                ' value without "*" has no Buf(1); the exception goes to the outer Catch and the
                ' rest of the view is not filled or shown.
                If DataGridView30.Item(19, e.RowIndex).Value <> "" Then
                    Dim Buf() As String = DataGridView30.Item(19, e.RowIndex).Value.ToString.Split("*")
                    ' Buf(0) is the code and Buf(1) is the length in mm that is inserted into the
                    ' text.
                    If Buf(0) = "0" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 16).Value = "Подкос (отличный от стойки), L=" & Buf(1) & " мм"
                    End If
                    If Buf(0) = "1" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 16).Value = "Консоль (освещение), L=" & Buf(1) & " мм"
                    End If
                    If Buf(0) = "2" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 16).Value = "Траверса, L=" & Buf(1) & " мм"
                    End If
                End If
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 17).Value = "Вид опоры"
                ' Column 20 decides the pole shape. Empty means square with 1000 mm and "1" means
                ' round with 1000 mm. Any other value is code*length, where code "0" is square and
                ' any other code is round; for example "0*1200" gives "Квадратная, L=1200 мм".
                If DataGridView30.Item(20, e.RowIndex).Value = "" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = "Квадратная, L=1000 мм"
                Else
                    If DataGridView30.Item(20, e.RowIndex).Value = "1" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = "Круглая, L=1000 мм"
                    Else
                        Dim Buf = DataGridView30.Item(20, e.RowIndex).Value.ToString.Split("*")
                        If Buf(0) = "0" Then
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = "Квадратная, L=" & Buf(1) & " мм"
                        Else
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = "Круглая, L=" & Buf(1) & " мм"
                        End If
                    End If
                End If
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 18).Value = "Дополнительная линия (перспектива)"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 18).Value = DataGridView30.Item(21, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 19).Value = "Наличие файла dwg"
                ' Any non-empty value in column 22 counts as present. Its content is not shown.
                If DataGridView30.Item(22, e.RowIndex).Value = "" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 19).Value = "НЕТ"
                Else
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 19).Value = "ДА"
                End If
                ' Looks in DataGridView3 for the local counterpart. A row matches when its columns
                ' 2 and 12, combined with +, equal the clicked row's columns 2 and 12 combined the
                ' same way. With no match, DataGridView1 stays empty and the form keeps its narrow
                ' layout.
                If DataGridView3.RowCount <> 0 Then
                    For i As Integer = 0 To DataGridView3.RowCount - 1
                        ' DataGridView1 is filled with the same labels, rows and formatting as
                        ' DataGridView2, but with labels in column 0 and values in column 1. The
                        ' comparison loop further down relies on row ij meaning the same field in
                        ' both grids, so a field added to one block must go into the same row of
                        ' the other.
                        If DataGridView3.Item(2, i).Value + DataGridView3.Item(12, i).Value = DataGridView30.Item(2, e.RowIndex).Value + DataGridView30.Item(12, e.RowIndex).Value Then
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 0).Value = "Марка опоры"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 0).Value = DataGridView3.Item(2, i).Value

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 1).Value = "Описание опоры"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 1).Value = DataGridView3.Item(3, i).Value

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 2).Value = "Коичество цепей, шт."
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 2).Value = DataGridView3.Item(4, i).Value

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 3).Value = "Варианты стоек"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 3).Value = DataGridView3.Item(5, i).Value.ToString.Replace("*", " ").Replace("^", "; ")

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 4).Value = "Количество стоек, шт."
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 4).Value = DataGridView3.Item(6, i).Value

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 5).Value = "Высота подвеса нижнего провода"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).Value = DataGridView3.Item(7, i).Value.ToString.Replace("^", "; ")

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 6).Value = "Заглубление стойки, мм"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).Value = DataGridView3.Item(8, i).Value.ToString.Replace("^", "; ")

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 7).Value = "Расстояние между стойками, мм"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).Value = DataGridView3.Item(9, i).Value.ToString.Replace("^", "; ")

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 8).Value = "Максимальный угол, гр."
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 8).Value = DataGridView3.Item(10, i).Value

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 9).Value = "Типовой проект"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 9).Value = DataGridView3.Item(12, i).Value

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 10).Value = "Основная спецификация"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).Value = "наведите на ячейку мышь..."

                            ' The main specification of the local row is rendered exactly like the
                            ' source version. Identical text is needed for the tooltip comparison
                            ' below to report equality.
                            Try
                                Dim ttp1 As String = "Основная спецификация:" & Chr(13)
                                Dim ttp0 As String() = DataGridView3.Item(13, i).Value.ToString.Split("^")
                                For i2 As Integer = 0 To ttp0.Length - 1
                                    ' The headings are added at the same segment indices as for
                                    ' DataGridView2, so equal data produces identical text.
                                    If i2 = 1 Then
                                        ttp1 = ttp1 & "1ф. абонентское ответвление:" & Chr(13)
                                    End If
                                    If i2 = 2 Then
                                        ttp1 = ttp1 & "3ф. абонентское ответвление:" & Chr(13)
                                    End If
                                    If i2 = 3 Then
                                        ttp1 = ttp1 & "Магистральное ответвление:" & Chr(13)
                                    End If
                                    Dim ttp2 As String() = ttp0(i2).Split("*")
                                    Try
                                        ' Same Double-bound triple reading as for the source row:
                                        ' leftover elements after the last whole triple are
                                        ' ignored.
                                        For i3 As Double = 0 To ttp2.Length / 3 - 1
                                            ttp1 = ttp1 & ttp2(i3 * 3) & " =" & ttp2(i3 * 3 + 1) & " " & ttp2(i3 * 3 + 2) & Chr(13)
                                        Next
                                    Catch ex As Exception
                                    End Try
                                Next
                                ' As for the source row, the empty-cell test and not the built
                                ' text chooses between the warning and the list.
                                If DataGridView3.Item(13, i).Value.ToString = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).ToolTipText = "Спецификация не заполнена!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).ToolTipText = ttp1
                                End If
                            Catch ex As Exception
                            End Try

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 11).Value = "Картинка опоры"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).Value = DataGridView3.Item(14, i).Value

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 12).Value = "Выбор опоры для построения"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = DataGridView3.Item(15, i).Value
                            ' Same code-to-name mapping as for the source row, so equal codes
                            ' compare as equal text.
                            If DataGridView3.Item(15, i).Value = "ОП" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = "Опора промежуточная"
                            End If
                            If DataGridView3.Item(15, i).Value = "ОУП" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = "Опора угловая промежуточная"
                            End If
                            If DataGridView3.Item(15, i).Value = "ОА" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = "Опора анкерная"
                            End If
                            If DataGridView3.Item(15, i).Value = "ОУА" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = "Опора угловая анкерная"
                            End If
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 13).Value = "Наличие оттяжки"
                            ' Same count*length formatting as for the source row.
                            If DataGridView3.Item(16, i).Value <> "" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).Value = DataGridView3.Item(16, i).Value.ToString.Replace("*", "шт.; L=") & " мм"
                            End If
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 14).Value = "Дополнительная спецификация"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Value = "наведите на ячейку мышь..."
                            ' The local additional specification uses the same
                            ' heading-plus-triples rendering and the same "]" stripping as the
                            ' source version, so both tooltips can be compared.
                            Try
                                Dim ttp1 As String = "Дополнительная спецификация:" & Chr(13)
                                Dim ttp0 As String() = DataGridView3.Item(17, i).Value.ToString.Split("^")
                                For i2 As Integer = 0 To ttp0.Length - 1

                                    Dim ttp2 As String() = ttp0(i2).Split("*")
                                    Try

                                        If Not ttp2(0).Contains("]") Then
                                            ttp1 = ttp1 & ttp2(0) & ":" & Chr(13)
                                        Else
                                            ttp1 = ttp1 & ttp2(0).Remove(0, ttp2(0).IndexOf("]") + 1) & ":" & Chr(13)
                                        End If

                                        ' Offsets again skip the heading element at index 0.
                                        For i3 As Double = 0 To (ttp2.Length - 1) / 3 - 1
                                            ttp1 = ttp1 & ttp2(i3 * 3 + 1) & " =" & ttp2(i3 * 3 + 2) & " " & ttp2(i3 * 3 + 3) & Chr(13)
                                        Next
                                    Catch ex As Exception

                                    End Try
                                Next
                                If DataGridView3.Item(17, i).Value.ToString = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = "Спецификация не заполнена!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = ttp1
                                End If
                            Catch ex As Exception

                            End Try

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 15).Value = "Расположение провода"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).Value = "наведите на ячейку мышь..."
                            ' Local wire layout, built exactly like the source tooltip so both
                            ' tooltips can be compared.
                            Try
                                Dim ttp1 As String = ""
                                If DataGridView3.Item(18, i).Value <> "" Then
                                    Dim ttp0 As String() = DataGridView3.Item(18, i).Value.ToString.Split("^")
                                    For i2 As Integer = 0 To ttp0.Length - 1
                                        If i2 = 0 Then
                                            ttp1 = ttp1 & "Расположение слево:" & Chr(13)
                                        End If
                                        If i2 = 1 Then
                                            ttp1 = ttp1 & "Расположение справо:" & Chr(13)
                                        End If
                                        Dim ttp2 As String() = ttp0(i2).Split("*")
                                        Try
                                            For i3 As Double = 0 To ttp2.Length / 3 - 1
                                                ttp1 = ttp1 & ttp2(i3 * 3) & " H=" & ttp2(i3 * 3 + 1) & " мм; S=" & ttp2(i3 * 3 + 2) & " мм" & Chr(13)
                                            Next
                                        Catch ex As Exception
                                        End Try
                                    Next
                                End If
                                ' As for the source row, an empty built text means column 18 was
                                ' empty.
                                If ttp1 = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).ToolTipText = "НЕ заполнено!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).ToolTipText = ttp1
                                End If
                            Catch ex As Exception

                            End Try

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 16).Value = "Дополнительно:"
                            ' The extras, shape and dwg rows repeat the DataGridView2 rules, so
                            ' equal source and local values produce equal display text.
                            If DataGridView3.Item(19, i).Value <> "" Then
                                Dim Buf() As String = DataGridView3.Item(19, i).Value.ToString.Split("*")
                                If Buf(0) = "0" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 16).Value = "Подкос (отличный от стойки), L=" & Buf(1) & " мм"
                                End If
                                If Buf(0) = "1" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 16).Value = "Консоль (освещение), L=" & Buf(1) & " мм"
                                End If
                                If Buf(0) = "2" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 16).Value = "Траверса, L=" & Buf(1) & " мм"
                                End If
                            End If
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 17).Value = "Вид опоры"
                            ' Empty, "1" and code*length are handled as for the source row.
                            If DataGridView3.Item(20, i).Value = "" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = "Квадратная, L=1000 мм"
                            Else
                                If DataGridView3.Item(20, i).Value = "1" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = "Круглая, L=1000 мм"
                                Else
                                    Dim Buf = DataGridView3.Item(20, i).Value.ToString.Split("*")
                                    If Buf(0) = "0" Then
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = "Квадратная, L=" & Buf(1) & " мм"
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = "Круглая, L=" & Buf(1) & " мм"
                                    End If
                                End If
                            End If
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 18).Value = "Дополнительная линия (перспектива)"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 18).Value = DataGridView3.Item(21, i).Value
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 19).Value = "Наличие файла dwg"
                            If DataGridView3.Item(22, i).Value = "" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 19).Value = "НЕТ"
                            Else
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 19).Value = "ДА"
                            End If
                            ' Marks each of the 20 rows with the равно or Неравно image in
                            ' DataGridView1 column 2. On a difference, both value cells turn red.
                            ' Rows 10, 14 and 15 hold the same hint text in both grids, so this
                            ' loop always rates them equal; their real content is in the tooltips
                            ' checked next.
                            Try
                                For ij As Integer = 0 To 19
                                    ' Compares the value cells of one row: DataGridView1 column 1
                                    ' against DataGridView2 column 0.
                                    If Редактор_БАЗЫ_Info.DataGridView1.Item(1, ij).Value = Редактор_БАЗЫ_Info.DataGridView2.Item(0, ij).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, ij).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, ij).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, ij).Style.ForeColor = Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, ij).Style.ForeColor = Color.Red
                                    End If
                                Next
                                ' The tooltip comparisons give the actual verdict for the three
                                ' hint rows and replace the icon set by the loop when the texts
                                ' differ.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 10).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 10).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).Style.ForeColor = Color.Red
                                End If
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 14).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 14).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Style.ForeColor = Color.Red
                                End If
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 15).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 15).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).Style.ForeColor = Color.Red
                                End If
                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView1.Columns.Item(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = False
                            Редактор_БАЗЫ_Info.Width = 1200
                            ' Only the first matching local row is shown. By this point the
                            ' comparison column is visible, Panel1 is expanded and the form is
                            ' 1200 wide.
                            Exit For
                        End If
                    Next
                End If
                Редактор_БАЗЫ_Info.Text = "Информация по опоре"

                ' Show(Me) makes the editor the owner of the Info form. If the form is already
                ' visible it is only activated, so repeated clicks reuse the same window with
                ' refreshed content.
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

            ' Column 29 adds the clicked source pole to the local database. Only a row whose
            ' column-27 Tag is "2" (new) is handled. For any other tag the click does nothing
            ' except the toolbar reset at No_Add.
            If e.ColumnIndex = 29 Then
                If DataGridView30.Item(27, e.RowIndex).Tag = "2" Then
                    Dim mg As String = "Вы уверены, что хотите добавить опору " + Chr(13) + DataGridView30.Item(2, e.RowIndex).Value + " ???"
                    Dim yesnocancel As MsgBoxResult = MsgBox(mg, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
                    ' Any answer other than Yes jumps to No_Add, and no data is changed.
                    If yesnocancel = MsgBoxResult.No Or yesnocancel = MsgBoxResult.Cancel Or yesnocancel = MsgBoxResult.Abort Or yesnocancel = MsgBoxResult.Ignore Then
                        GoTo No_Add
                    End If
                    ' Test becomes 1 when the pole's typical project (column 12) appears in column
                    ' 2 of DataGridView1. When Test is 0 the pole is still added, but its project
                    ' field is stored empty and the final toast names the missing project.
                    Dim Test As Integer = 0
                    Try
                        ' Stops at the first matching project. An error during the scan leaves
                        ' Test as it was and skips the duplicate check below.
                        For i = 0 To DataGridView1.RowCount - 1
                            If DataGridView1.Item(2, i).Value = DataGridView30.Item(12, e.RowIndex).Value Then
                                Test = 1
                                Exit For
                            End If
                        Next
                        ' Without a known project the pole would be stored with an empty project.
                        ' The add is refused if DataGridView3 already has a row with the same
                        ' brand (column 2) and an empty project, so a brand can't appear twice
                        ' without a project.
                        If Test = 0 Then
                            For ii = 0 To DataGridView3.RowCount - 1
                                ' Any such row ends the click with an error naming the project and
                                ' the pole. Nothing has been written at this point, and the
                                ' toolbar has not yet been changed.
                                If DataGridView3.Item(2, ii).Value = DataGridView30.Item(2, e.RowIndex).Value And DataGridView3.Item(12, ii).Value = "" Then
                                    MsgBox("Типовой проект " + DataGridView30.Item(12, e.RowIndex).Value + " не добавлен!" + vbCr + "Опора " + DataGridView30.Item(2, e.RowIndex).Value + " уже добавлена!", MsgBoxStyle.Critical Or vbSystemModal, "Ошибка")
                                    GoTo No_Add
                                End If
                            Next
                        End If
                    Catch ex As Exception
                    End Try

                    ' While the copy runs, the toolbar shows ToolStripTextBox1 in place of the
                    ' label and buttons. Me.Update repaints immediately, because the work below
                    ' runs on the UI thread without returning to the message loop. No_Add restores
                    ' the normal toolbar.
                    ToolStripTextBox1.Visible = True
                    ToolStripLabel1.Visible = False
                    ToolStripButton14.Visible = False
                    ToolStripSplitButton1.Visible = False
                    Me.Update()

                    ' ComboBox23 here, and later ComboBox24 and ComboBox21, are put on their first
                    ' entry before the matching table is written to. The assignment is skipped
                    ' when the index is already 0, so SelectedIndexChanged is raised only on a
                    ' real change.
                    If ComboBox23.SelectedIndex <> 0 Then
                        ComboBox23.SelectedIndex = 0
                    End If
                    ' Before any table changes, these arrays take snapshots of column 1 and the
                    ' status Tag of every row of DataGridView3, DataGridView4 and DataGridView5.
                    ' After saving, the icons and colours are restored from them by matching
                    ' column 1. With an empty grid the upper bound is -1, which gives empty arrays
                    ' and loops that run zero times.
                    Dim _Опора(DataGridView3.RowCount - 1, 2) As String
                    Dim _Стойка_ж_б(DataGridView4.RowCount - 1, 2) As String
                    Dim _Каталог(DataGridView5.RowCount - 1, 2) As String

                    ' The highest filled index of each snapshot, used as the loop bound when the
                    ' status is restored.
                    Dim _Опора_RowCount As Integer = DataGridView3.RowCount - 1
                    Dim _Стойка_ж_б_RowCount As Integer = DataGridView4.RowCount - 1
                    Dim _Каталог_RowCount As Integer = DataGridView5.RowCount - 1
                    ' Clearing CurrentCell ends any edit in progress and EndEdit commits it, so
                    ' the snapshot and the table see the latest user input.
                    DataGridView3.CurrentCell = Nothing
                    DataGridView3.EndEdit()
                    ' check_up, check_up_cs and check_up_A record whether a row was added to
                    ' Опора, _Стойка_ж_б and Каталог. Each one triggers the one-time snapshot and
                    ' ID scan for its table, and later decides whether that table is saved and its
                    ' grid refreshed. Row_max, Row_max_cs and Row_max_A hold the last ID assigned
                    ' in each table.
                    Dim check_up As Integer = 0
                    Dim check_up_cs As Integer = 0
                    Dim check_up_A As Integer = 0
                    Dim Row_max As Integer = 0
                    Dim Row_max_cs As Integer = 0
                    Dim Row_max_A As Integer = 0
                    ' check_up is still 0 at this point, so the pole snapshot and the ID scan run
                    ' on every add.
                    If check_up = 0 Then
                        For i = 0 To DataGridView3.RowCount - 1
                            _Опора(i, 0) = DataGridView3.Item(1, i).Value
                            _Опора(i, 1) = DataGridView3.Item(27, i).Tag
                        Next
                        Try
                            ' The new ID is one more than the largest value in column 0 of Опора:
                            ' IDs 3, 7 and 5 give 8, and an empty table gives 1. An error while
                            ' comparing ends the scan with the largest value found so far.
                            For i = 0 To Me.Database1DataSet1.Опора.Rows.Count - 1
                                If Me.Database1DataSet1.Опора.Rows(i).Item(0) > Row_max Then
                                    Row_max = Me.Database1DataSet1.Опора.Rows(i).Item(0)
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        Row_max = Row_max + 1
                        check_up = 1
                    Else
                        Row_max = Row_max + 1
                    End If
                    Dim RowIndex2 As Integer
                    RowIndex2 = e.RowIndex

                    ' The new pole row is filled field by field from the clicked row, with each
                    ' grid column k+1 going to field k. The posts and catalogue items it refers to
                    ' are copied in between, inside this With block. The row joins Опора only
                    ' after all of them are done.
                    Dim sr As DataRow = Me.Database1DataSet1.Опора.NewRow
                    With sr
                        .Item(0) = Row_max
                        .Item(1) = DataGridView30.Item(2, RowIndex2).Value
                        .Item(2) = DataGridView30.Item(3, RowIndex2).Value
                        .Item(3) = DataGridView30.Item(4, RowIndex2).Value
                        .Item(4) = DataGridView30.Item(5, RowIndex2).Value
                        ' Column 5 lists post variants separated by "^", each written as
                        ' brand*project. For every entry, the first DataGridView40 row whose
                        ' column 2, "*" and column 12 form the same text and whose column-14 Tag
                        ' is "2" is copied into _Стойка_ж_б. Posts that are not new are not
                        ' copied.
                        Try
                            DataGridView4.CurrentCell = Nothing
                            Dim Strrr2() As String = DataGridView30.Item(5, RowIndex2).Value.ToString.Split("^")
                            DataGridView4.EndEdit()
                            For iii = 0 To Strrr2.Length - 1
                                For iiiii = 0 To DataGridView40.RowCount - 1
                                    If Strrr2(iii) = DataGridView40.Item(2, iiiii).Value + "*" + DataGridView40.Item(12, iiiii).Value And DataGridView40.Item(14, iiiii).Tag = "2" Then
                                        If ComboBox24.SelectedIndex <> 0 Then
                                            ComboBox24.SelectedIndex = 0
                                        End If
                                        ' The first post copied in this click takes the
                                        ' DataGridView4 snapshot and scans _Стойка_ж_б for its
                                        ' highest ID. Each further post just takes the next ID, so
                                        ' two posts added after a maximum of 11 get 12 and 13.
                                        If check_up_cs = 0 Then
                                            For i = 0 To DataGridView4.RowCount - 1
                                                _Стойка_ж_б(i, 0) = DataGridView4.Item(1, i).Value
                                                _Стойка_ж_б(i, 1) = DataGridView4.Item(14, i).Tag
                                            Next
                                            Try
                                                For i = 0 To Me.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                                    If Me.Database1DataSet1._Стойка_ж_б.Rows(i).Item(0) > Row_max_cs Then
                                                        Row_max_cs = Me.Database1DataSet1._Стойка_ж_б.Rows(i).Item(0)
                                                    End If
                                                Next
                                            Catch ex As Exception
                                            End Try
                                            Row_max_cs = Row_max_cs + 1
                                            check_up_cs = 1
                                        Else
                                            Row_max_cs = Row_max_cs + 1
                                        End If
                                        ' Grid columns 2 to 9 and 11 to 13 go into fields 1 to 8
                                        ' and 10 to 12. Field 9 is not assigned and keeps the
                                        ' value the new row was created with.
                                        Dim _ст_ж_б As DataRow = Me.Database1DataSet1._Стойка_ж_б.NewRow
                                        With _ст_ж_б
                                            .Item(0) = Row_max_cs
                                            .Item(1) = DataGridView40.Item(2, iiiii).Value
                                            .Item(2) = DataGridView40.Item(3, iiiii).Value
                                            .Item(3) = DataGridView40.Item(4, iiiii).Value
                                            .Item(4) = DataGridView40.Item(5, iiiii).Value
                                            .Item(5) = DataGridView40.Item(6, iiiii).Value
                                            .Item(6) = DataGridView40.Item(7, iiiii).Value
                                            .Item(7) = DataGridView40.Item(8, iiiii).Value
                                            .Item(8) = DataGridView40.Item(9, iiiii).Value
                                            .Item(10) = DataGridView40.Item(11, iiiii).Value
                                            .Item(11) = DataGridView40.Item(12, iiiii).Value
                                            .Item(12) = DataGridView40.Item(13, iiiii).Value
                                        End With
                                        ' Once added, the source post is retagged "1" and gets the
                                        ' равно icon, its column 16 is cleared and its text turns
                                        ' black. Because only tag "2" matches, the new tag also
                                        ' stops the same post being copied twice during this
                                        ' click.
                                        Me.Database1DataSet1._Стойка_ж_б.Rows.Add(_ст_ж_б)
                                        DataGridView40.Item(14, iiiii).Tag = "1"
                                        DataGridView40.Item(14, iiiii).Value = My.Resources.равно
                                        DataGridView40.Item(14, iiiii).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                        DataGridView40.Item(16, iiiii).Value = System.DBNull.Value
                                        DataGridView40.Item(2, iiiii).Style.ForeColor = Color.Black
                                        DataGridView40.Item(0, iiiii).Style.ForeColor = Color.Black
                                        DataGridView40.Item(12, iiiii).Style.ForeColor = Color.Black
                                        Exit For
                                    End If
                                Next
                            Next
                        Catch ex As Exception

                        End Try

                        ' The remaining pole fields follow the same one-column shift, up to the
                        ' typical project.
                        .Item(5) = DataGridView30.Item(6, RowIndex2).Value
                        .Item(6) = DataGridView30.Item(7, RowIndex2).Value
                        .Item(7) = DataGridView30.Item(8, RowIndex2).Value
                        .Item(8) = DataGridView30.Item(9, RowIndex2).Value
                        .Item(9) = DataGridView30.Item(10, RowIndex2).Value
                        ' With no known project (Test = 0), field 11 is stored empty instead of
                        ' the source project.
                        If Test = 0 Then
                            .Item(11) = ""
                        Else
                            .Item(11) = DataGridView30.Item(12, RowIndex2).Value
                        End If
                        .Item(12) = DataGridView30.Item(13, RowIndex2).Value

                        ' Catalogue items named in the main specification are copied from
                        ' DataGridView50. Each "^" segment is split into triples, and the first
                        ' element of each triple is compared with column 2, a space and column 11
                        ' of each DataGridView50 row, so column values "A" and "B" match the
                        ' element "A B". Only rows with Tag "2" in column 24 are copied, and only
                        ' the first match per element.
                        Try
                            DataGridView5.CurrentCell = Nothing
                            Dim Strrr2() As String = DataGridView30.Item(13, RowIndex2).Value.ToString.Split("^")
                            DataGridView5.EndEdit()
                            For iii = 0 To Strrr2.Length - 1
                                Dim Strrr4() As String = Strrr2(iii).Split("*")
                                For iiiiii = 0 To Strrr4.Length / 3 - 1
                                    For iiiiiii = 0 To DataGridView50.RowCount - 1
                                        If Strrr4(iiiiii * 3) = DataGridView50.Item(2, iiiiiii).Value + " " + DataGridView50.Item(11, iiiiiii).Value And DataGridView50.Item(24, iiiiiii).Tag = "2" Then
                                            If ComboBox21.SelectedIndex <> 0 Then
                                                ComboBox21.SelectedIndex = 0
                                            End If
                                            ' As with posts, only the first copied item takes the
                                            ' DataGridView5 snapshot and scans Каталог for its
                                            ' highest ID. check_up_A and Row_max_A are shared with
                                            ' the additional-specification loop, so items from
                                            ' both specifications get one continuous ID sequence.
                                            If check_up_A = 0 Then
                                                For i = 0 To DataGridView5.RowCount - 1
                                                    _Каталог(i, 0) = DataGridView5.Item(1, i).Value
                                                    _Каталог(i, 1) = DataGridView5.Item(24, i).Tag
                                                Next
                                                Try
                                                    For i = 0 To Me.Database1DataSet1.Каталог.Rows.Count - 1
                                                        If Me.Database1DataSet1.Каталог.Rows(i).Item(0) > Row_max_A Then
                                                            Row_max_A = Me.Database1DataSet1.Каталог.Rows(i).Item(0)
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                                Row_max_A = Row_max_A + 1
                                                check_up_A = 1
                                            Else
                                                Row_max_A = Row_max_A + 1
                                            End If
                                            ' Grid columns 2 to 7 and 9 to 23 go into fields 1 to
                                            ' 6 and 8 to 22. Field 7 is not assigned.
                                            Dim _Каталог1 As DataRow = Me.Database1DataSet1.Каталог.NewRow
                                            With _Каталог1
                                                .Item(0) = Row_max_A
                                                .Item(1) = DataGridView50.Item(2, iiiiiii).Value
                                                .Item(2) = DataGridView50.Item(3, iiiiiii).Value
                                                .Item(3) = DataGridView50.Item(4, iiiiiii).Value
                                                .Item(4) = DataGridView50.Item(5, iiiiiii).Value
                                                .Item(5) = DataGridView50.Item(6, iiiiiii).Value
                                                .Item(6) = DataGridView50.Item(7, iiiiiii).Value
                                                .Item(8) = DataGridView50.Item(9, iiiiiii).Value
                                                .Item(9) = DataGridView50.Item(10, iiiiiii).Value
                                                .Item(10) = DataGridView50.Item(11, iiiiiii).Value
                                                .Item(11) = DataGridView50.Item(12, iiiiiii).Value
                                                .Item(12) = DataGridView50.Item(13, iiiiiii).Value
                                                .Item(13) = DataGridView50.Item(14, iiiiiii).Value
                                                .Item(14) = DataGridView50.Item(15, iiiiiii).Value
                                                .Item(15) = DataGridView50.Item(16, iiiiiii).Value
                                                .Item(16) = DataGridView50.Item(17, iiiiiii).Value
                                                .Item(17) = DataGridView50.Item(18, iiiiiii).Value
                                                .Item(18) = DataGridView50.Item(19, iiiiiii).Value
                                                .Item(19) = DataGridView50.Item(20, iiiiiii).Value
                                                .Item(20) = DataGridView50.Item(21, iiiiiii).Value
                                                .Item(21) = DataGridView50.Item(22, iiiiiii).Value
                                                .Item(22) = DataGridView50.Item(23, iiiiiii).Value
                                            End With
                                            ' The source item is retagged "1", its column 26 is
                                            ' cleared and its text turns black. An item listed
                                            ' twice, or in both specifications, is therefore
                                            ' copied only once.
                                            Me.Database1DataSet1.Каталог.Rows.Add(_Каталог1)
                                            DataGridView50.Item(24, iiiiiii).Tag = "1"
                                            DataGridView50.Item(24, iiiiiii).Value = My.Resources.равно
                                            DataGridView50.Item(24, iiiiiii).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                            DataGridView50.Item(2, iiiiiii).Style.ForeColor = Color.Black
                                            DataGridView50.Item(3, iiiiiii).Style.ForeColor = Color.Black
                                            DataGridView50.Item(0, iiiiiii).Style.ForeColor = Color.Black
                                            DataGridView50.Item(11, iiiiiii).Style.ForeColor = Color.Black
                                            DataGridView50.Item(26, iiiiiii).Value = System.DBNull.Value
                                            Exit For
                                        End If
                                    Next
                                Next
                            Next
                        Catch ex As Exception

                        End Try

                        ' A Nothing picture value is replaced by an empty string in the grid cell
                        ' itself, so field 13 gets "" rather than Nothing.
                        If DataGridView30.Item(14, RowIndex2).Value = Nothing Then
                            DataGridView30.Item(14, RowIndex2).Value = ""
                        End If

                        .Item(13) = DataGridView30.Item(14, RowIndex2).Value
                        .Item(14) = DataGridView30.Item(15, RowIndex2).Value
                        .Item(15) = DataGridView30.Item(16, RowIndex2).Value
                        .Item(16) = DataGridView30.Item(17, RowIndex2).Value
                        ' Items of the additional specification are copied the same way. Element 0
                        ' of each segment is its heading, so the triples start at index 1 and the
                        ' name compared is the element at k*3+1.
                        Try
                            Dim Strrr2() As String = DataGridView30.Item(17, RowIndex2).Value.ToString.Split("^")
                            For iii = 0 To Strrr2.Length - 1
                                Dim Strrr4() As String = Strrr2(iii).Split("*")
                                For iiiiii = 0 To (Strrr4.Length - 1) / 3 - 1
                                    For iiiiiii = 0 To DataGridView50.RowCount - 1
                                        If Strrr4(iiiiii * 3 + 1) = DataGridView50.Item(2, iiiiiii).Value + " " + DataGridView50.Item(11, iiiiiii).Value And DataGridView50.Item(24, iiiiiii).Tag = "2" Then
                                            If ComboBox21.SelectedIndex <> 0 Then
                                                ComboBox21.SelectedIndex = 0
                                            End If
                                            If check_up_A = 0 Then
                                                For i = 0 To DataGridView5.RowCount - 1
                                                    _Каталог(i, 0) = DataGridView5.Item(1, i).Value
                                                    _Каталог(i, 1) = DataGridView5.Item(24, i).Tag
                                                Next
                                                Try
                                                    For i = 0 To Me.Database1DataSet1.Каталог.Rows.Count - 1
                                                        If Me.Database1DataSet1.Каталог.Rows(i).Item(0) > Row_max_A Then
                                                            Row_max_A = Me.Database1DataSet1.Каталог.Rows(i).Item(0)
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                                Row_max_A = Row_max_A + 1
                                                check_up_A = 1
                                            Else
                                                Row_max_A = Row_max_A + 1
                                            End If
                                            Dim _Каталог1 As DataRow = Me.Database1DataSet1.Каталог.NewRow
                                            With _Каталог1
                                                .Item(0) = Row_max_A
                                                .Item(1) = DataGridView50.Item(2, iiiiiii).Value
                                                .Item(2) = DataGridView50.Item(3, iiiiiii).Value
                                                .Item(3) = DataGridView50.Item(4, iiiiiii).Value
                                                .Item(4) = DataGridView50.Item(5, iiiiiii).Value
                                                .Item(5) = DataGridView50.Item(6, iiiiiii).Value
                                                .Item(6) = DataGridView50.Item(7, iiiiiii).Value
                                                .Item(8) = DataGridView50.Item(9, iiiiiii).Value
                                                .Item(9) = DataGridView50.Item(10, iiiiiii).Value
                                                .Item(10) = DataGridView50.Item(11, iiiiiii).Value
                                                .Item(11) = DataGridView50.Item(12, iiiiiii).Value
                                                .Item(12) = DataGridView50.Item(13, iiiiiii).Value
                                                .Item(13) = DataGridView50.Item(14, iiiiiii).Value
                                                .Item(14) = DataGridView50.Item(15, iiiiiii).Value
                                                .Item(15) = DataGridView50.Item(16, iiiiiii).Value
                                                .Item(16) = DataGridView50.Item(17, iiiiiii).Value
                                                .Item(17) = DataGridView50.Item(18, iiiiiii).Value
                                                .Item(18) = DataGridView50.Item(19, iiiiiii).Value
                                                .Item(19) = DataGridView50.Item(20, iiiiiii).Value
                                                .Item(20) = DataGridView50.Item(21, iiiiiii).Value
                                                .Item(21) = DataGridView50.Item(22, iiiiiii).Value
                                                .Item(22) = DataGridView50.Item(23, iiiiiii).Value
                                            End With
                                            Me.Database1DataSet1.Каталог.Rows.Add(_Каталог1)
                                            DataGridView50.Item(24, iiiiiii).Tag = "1"
                                            DataGridView50.Item(24, iiiiiii).Value = My.Resources.равно
                                            DataGridView50.Item(24, iiiiiii).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                            DataGridView50.Item(2, iiiiiii).Style.ForeColor = Color.Black
                                            DataGridView50.Item(3, iiiiiii).Style.ForeColor = Color.Black
                                            DataGridView50.Item(0, iiiiiii).Style.ForeColor = Color.Black
                                            DataGridView50.Item(11, iiiiiii).Style.ForeColor = Color.Black
                                            DataGridView50.Item(26, iiiiiii).Value = System.DBNull.Value
                                            Exit For
                                        End If
                                    Next
                                Next
                            Next
                        Catch ex As Exception

                        End Try
                        ' The wire layout, extras, shape, extra line and dwg fields follow the
                        ' same one-column shift.
                        .Item(17) = DataGridView30.Item(18, RowIndex2).Value
                        .Item(18) = DataGridView30.Item(19, RowIndex2).Value
                        .Item(19) = DataGridView30.Item(20, RowIndex2).Value
                        .Item(20) = DataGridView30.Item(21, RowIndex2).Value
                        .Item(21) = DataGridView30.Item(22, RowIndex2).Value
                        ' Column 23 is copied only when it is not Nothing; otherwise an empty
                        ' string is stored.
                        If DataGridView30.Item(23, RowIndex2).Value <> Nothing Then
                            .Item(22) = DataGridView30.Item(23, RowIndex2).Value
                        Else
                            .Item(22) = ""
                        End If

                        ' Fields 23 to 25 always start out empty for a pole added here.
                        .Item(23) = ""

                        .Item(24) = ""
                        .Item(25) = ""


                    End With
                    ' The pole row is now in the in-memory Опора table; it reaches the database
                    ' only through the adapter update below.
                    Me.Database1DataSet1.Опора.Rows.Add(sr)
                    ' The clicked source row is marked as matching: Tag "1", the равно icon and
                    ' tooltip, its column-29 add cell cleared and its text black. A second click
                    ' on column 29 therefore does nothing.
                    DataGridView30.Item(27, RowIndex2).Tag = "1"
                    DataGridView30.Item(27, RowIndex2).Value = My.Resources.равно
                    DataGridView30.Item(27, RowIndex2).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                    DataGridView30.Item(29, RowIndex2).Value = System.DBNull.Value
                    DataGridView30.Item(2, RowIndex2).Style.ForeColor = Color.Black
                    DataGridView30.Item(0, RowIndex2).Style.ForeColor = Color.Black
                    DataGridView30.Item(3, RowIndex2).Style.ForeColor = Color.Black
                    DataGridView30.Item(12, RowIndex2).Style.ForeColor = Color.Black
                    ' ОпораTableAdapter.Update writes the added row, and AcceptChanges then marks
                    ' it unchanged. The order matters: calling AcceptChanges first would clear the
                    ' Added state, and Update would have nothing to send.
                    If check_up = 1 Then
                        DataGridView3.Update()
                        ОпораTableAdapter.Update(Me.Database1DataSet1.Опора)
                        Me.Database1DataSet1.Опора.AcceptChanges()
                        Try
                            ' After the save, column 0 is renumbered in grid order and each row's
                            ' status is rebuilt from the snapshot by matching column 1. Tag "0"
                            ' gives Неравно and red text, "1" gives равно and black text, and "2"
                            ' gives the Плюс icon with red text. The first snapshot match wins.
                            For ij = 0 To DataGridView3.RowCount - 1
                                ' CStr(ij + 1) writes "1" for the first row, so column 0 shows
                                ' 1-based positions as text.
                                DataGridView3.Item(0, ij).Value = CStr(ij + 1)
                                For ii = 0 To _Опора_RowCount
                                    If DataGridView3.Item(1, ij).Value = _Опора(ii, 0) Then
                                        DataGridView3.Item(27, ij).Tag = _Опора(ii, 1)
                                        If _Опора(ii, 1) = "0" Then
                                            DataGridView3.Item(27, ij).Value = My.Resources.Неравно
                                            DataGridView3.Item(27, ij).ToolTipText = "Опоры НЕ соответствуют!!!"
                                            DataGridView3.Item(2, ij).Style.ForeColor = Color.Red
                                            DataGridView3.Item(0, ij).Style.ForeColor = Color.Red
                                            DataGridView3.Item(3, ij).Style.ForeColor = Color.Red
                                            DataGridView3.Item(12, ij).Style.ForeColor = Color.Red
                                        End If
                                        If _Опора(ii, 1) = "1" Then
                                            DataGridView3.Item(27, ij).Value = My.Resources.равно
                                            DataGridView3.Item(27, ij).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                            DataGridView3.Item(2, ij).Style.ForeColor = Color.Black
                                            DataGridView3.Item(0, ij).Style.ForeColor = Color.Black
                                            DataGridView3.Item(3, ij).Style.ForeColor = Color.Black
                                            DataGridView3.Item(12, ij).Style.ForeColor = Color.Black
                                        End If
                                        If _Опора(ii, 1) = "2" Then
                                            DataGridView3.Item(27, ij).ToolTipText = "Новая опора!!!"
                                            DataGridView3.Item(2, ij).Style.ForeColor = Color.Red
                                            DataGridView3.Item(0, ij).Style.ForeColor = Color.Red
                                            DataGridView3.Item(3, ij).Style.ForeColor = Color.Red
                                            DataGridView3.Item(12, ij).Style.ForeColor = Color.Red
                                            DataGridView3.Item(27, ij).Value = My.Resources.Плюс
                                        End If
                                        Exit For
                                    End If

                                Next
                            Next
                            ' Any row whose Tag is still empty or Nothing after that pass is
                            ' marked as matching with Tag "1".
                            For i = 0 To DataGridView3.RowCount - 1
                                If DataGridView3.Item(27, i).Tag = "" Or DataGridView3.Item(27, i).Tag = Nothing Then
                                    DataGridView3.Item(27, i).Tag = "1"
                                    DataGridView3.Item(27, i).Value = My.Resources.равно
                                    DataGridView3.Item(27, i).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"
                                    DataGridView3.Item(2, i).Style.ForeColor = Color.Black
                                    DataGridView3.Item(0, i).Style.ForeColor = Color.Black
                                    DataGridView3.Item(3, i).Style.ForeColor = Color.Black
                                    DataGridView3.Item(12, i).Style.ForeColor = Color.Black
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                    End If
                    ' The same save-and-restore sequence for posts, run only when at least one
                    ' post was copied. DataGridView4 keeps its status in column 14 and colours
                    ' columns 0, 2 and 12.
                    If check_up_cs = 1 Then
                        DataGridView4.Update()
                        Стойка_ж_бTableAdapter.Update(Me.Database1DataSet1._Стойка_ж_б)
                        Me.Database1DataSet1._Стойка_ж_б.AcceptChanges()
                        Try
                            For ij = 0 To DataGridView4.RowCount - 1
                                DataGridView4.Item(0, ij).Value = CStr(ij + 1)
                                ' Restores Tags, icons and colours from the post snapshot, matched
                                ' by column 1.
                                For ii = 0 To _Стойка_ж_б_RowCount
                                    If DataGridView4.Item(1, ij).Value = _Стойка_ж_б(ii, 0) Then
                                        DataGridView4.Item(14, ij).Tag = _Стойка_ж_б(ii, 1)
                                        If _Стойка_ж_б(ii, 1) = "0" Then
                                            DataGridView4.Item(14, ij).Value = My.Resources.Неравно
                                            DataGridView4.Item(14, ij).ToolTipText = "Стойки НЕ соответствуют!!!"
                                            DataGridView4.Item(2, ij).Style.ForeColor = Color.Red
                                            DataGridView4.Item(0, ij).Style.ForeColor = Color.Red
                                            DataGridView4.Item(12, ij).Style.ForeColor = Color.Red
                                        End If
                                        If _Стойка_ж_б(ii, 1) = "1" Then
                                            DataGridView4.Item(14, ij).Value = My.Resources.равно
                                            DataGridView4.Item(14, ij).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                            DataGridView4.Item(2, ij).Style.ForeColor = Color.Black
                                            DataGridView4.Item(0, ij).Style.ForeColor = Color.Black
                                            DataGridView4.Item(12, ij).Style.ForeColor = Color.Black
                                        End If

                                        If _Стойка_ж_б(ii, 1) = "2" Then
                                            DataGridView4.Item(14, ij).ToolTipText = "Новая стойка!!!"
                                            DataGridView4.Item(2, ij).Style.ForeColor = Color.Red
                                            DataGridView4.Item(0, ij).Style.ForeColor = Color.Red
                                            DataGridView4.Item(12, ij).Style.ForeColor = Color.Red
                                            DataGridView4.Item(14, ij).Value = My.Resources.Плюс
                                        End If
                                        Exit For
                                    End If

                                Next
                            Next
                            For i = 0 To DataGridView4.RowCount - 1
                                If DataGridView4.Item(14, i).Tag = "" Or DataGridView4.Item(14, i).Tag = Nothing Then
                                    DataGridView4.Item(14, i).Tag = "1"
                                    DataGridView4.Item(14, i).Value = My.Resources.равно
                                    DataGridView4.Item(14, i).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                    DataGridView4.Item(2, i).Style.ForeColor = Color.Black
                                    DataGridView4.Item(0, i).Style.ForeColor = Color.Black
                                    DataGridView4.Item(12, i).Style.ForeColor = Color.Black
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                    ' The same sequence for catalogue items, run only when at least one item was
                    ' copied. DataGridView5 keeps its status in column 24 and colours columns 0,
                    ' 2, 3 and 11.
                    If check_up_A = 1 Then
                        DataGridView5.Update()
                        КаталогTableAdapter.Update(Me.Database1DataSet1.Каталог)
                        Me.Database1DataSet1.Каталог.AcceptChanges()
                        Try
                            For ij = 0 To DataGridView5.RowCount - 1
                                DataGridView5.Item(0, ij).Value = CStr(ij + 1)
                                ' Restores Tags, icons and colours from the catalogue snapshot,
                                ' matched by column 1.
                                For ii = 0 To _Каталог_RowCount
                                    If DataGridView5.Item(1, ij).Value = _Каталог(ii, 0) Then
                                        DataGridView5.Item(24, ij).Tag = _Каталог(ii, 1)
                                        If _Каталог(ii, 1) = "0" Then
                                            DataGridView5.Item(24, ij).Value = My.Resources.Неравно
                                            DataGridView5.Item(24, ij).ToolTipText = "Позиции НЕ соответствуют!!!"
                                            DataGridView5.Item(2, ij).Style.ForeColor = Color.Red
                                            DataGridView5.Item(3, ij).Style.ForeColor = Color.Red
                                            DataGridView5.Item(0, ij).Style.ForeColor = Color.Red
                                            DataGridView5.Item(11, ij).Style.ForeColor = Color.Red
                                        End If
                                        If _Каталог(ii, 1) = "1" Then
                                            DataGridView5.Item(24, ij).Value = My.Resources.равно
                                            DataGridView5.Item(24, ij).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                            DataGridView5.Item(2, ij).Style.ForeColor = Color.Black
                                            DataGridView5.Item(3, ij).Style.ForeColor = Color.Black
                                            DataGridView5.Item(0, ij).Style.ForeColor = Color.Black
                                            DataGridView5.Item(11, ij).Style.ForeColor = Color.Black
                                        End If
                                        If _Каталог(ii, 1) = "2" Then
                                            DataGridView5.Item(24, ij).ToolTipText = "Новая позиция арматуры!!!"
                                            DataGridView5.Item(2, ij).Style.ForeColor = Color.Red
                                            DataGridView5.Item(3, ij).Style.ForeColor = Color.Red
                                            DataGridView5.Item(0, ij).Style.ForeColor = Color.Red
                                            DataGridView5.Item(11, ij).Style.ForeColor = Color.Red
                                            DataGridView5.Item(24, ij).Value = My.Resources.Плюс
                                        End If
                                        Exit For
                                    End If

                                Next
                            Next
                            For i = 0 To DataGridView5.RowCount - 1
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
                    ' The toast reports the outcome. rng.Next(2000, 2000) and rng.Next(100, 100)
                    ' return 2000 and 100, because Random.Next returns the lower bound when both
                    ' bounds are equal. A failure while showing the toast is swallowed after the
                    ' data has already been saved.
                    If Test = 1 Then
                        Try
                            Dim toast = New ToastForm(rng.Next(2000, 2000), "Опора добавлена!!!") With {.Height = (rng.Next(100, 100))}
                            toast.Show()
                        Catch ex As Exception
                        End Try


                    Else
                        ' Test = 0 means the pole was saved with an empty project, so this toast
                        ' names the project that is missing.
                        Try
                            Dim toast = New ToastForm(rng.Next(2000, 2000), "Опора добавлена, но типового проекта " + DataGridView30.Item(12, e.RowIndex).Value + " нет в базе данных!") With {.Height = (rng.Next(100, 100))}
                            toast.Show()
                        Catch ex As Exception
                        End Try
                    End If
                    ' Moves the selection to column 0 of the same row, away from the add cell.
                    DataGridView30.ClearSelection()
                    DataGridView30.CurrentCell = DataGridView30.Item(0, e.RowIndex)
                End If
            End If
        Catch ex As Exception
            ' Errors reach the user only for column-29 clicks on a data row. A failure in the
            ' column-28 view, or any header click, is dropped, leaving the Info form partly filled
            ' or not shown.
            If e.RowIndex >= 0 And e.ColumnIndex = 29 Then
                MsgBox(ex.Message, MsgBoxStyle.Critical Or vbSystemModal, "Ошибка")
            End If
        End Try
' Reached on every path: after a normal finish, after a declined or refused add, and after a
' caught exception. It restores the toolbar that was swapped at the start of the add; for other
' clicks it just sets the same normal state again.
No_Add:
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub


End Class
