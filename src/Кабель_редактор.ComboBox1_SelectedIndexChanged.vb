' Filters the rows of DataGridView1 whenever the feeder choice in ComboBox1 changes, by toggling
' each row's Visible flag rather than removing rows. A first pass makes every row visible and, in
' support-number range mode, finds the boundary rows. A second pass hides any row that fails an
' active filter: feeder, the ComboBox2 key list, ComboBox4, the object-type check boxes, and the
' TextBox1/TextBox2 range. That pass only ever sets Visible to False, so the filters combine as a
' logical AND. The grid is hidden during the work and shown again afterwards, even when an
' exception escapes.
Imports System.Text.RegularExpressions

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged 'выбор фидера в списке
        ' Nothing happens unless koff is zero, and in that case the grid keeps its current row
        ' visibility.
        If koff = 0 Then
            Try
                DataGridView1.Visible = False
                ' start_i and stop_i are row indices, not support numbers. The defaults 0 and
                ' 1000000 leave a side of the range open when no row matches the typed number.
                Dim start_i = 0
                Dim stop_i = 1000000
                '*****************************************************************************************
                For i = 0 To DataGridView1.Rows.Count - 1 'строки Таблицы
                    ' Each row is reset to visible so that the second loop, which only hides rows,
                    ' starts clean on every change.
                    DataGridView1.Rows(i).Visible = True

                    ' In support-number range mode (index 2), this pass only records which rows
                    ' hold the typed start and stop numbers in column 14.
                    If ComboBox3.SelectedIndex = 2 Then 'работа с диапазоном по номерам опор
                        Dim dds As String = CType(DataGridView1.Item(14, i).Value, String) 'ячейка таблицы в строке
                        If dds <> "" Then
                            ' Only the first run of digits is used. Matching is by string
                            ' equality, so "05" does not match "5". When several rows match, the
                            ' last one wins. A non-empty cell with no digits leaves matches_attw
                            ' empty and is skipped.
                            Dim matches = From M As Match In Regex.Matches(dds, "[0-9]+(\[0-9]+)?") 'курим БОГА регулярных выражений
                            Dim matches2 = matches.Select(Function(M) M.Groups(0).Value)
                            Dim matches_attw As String() = matches2.ToArray
                            If TextBox1.Text <> "" And matches_attw.Length > 0 Then
                                ' For example, TextBox1 "5" and a cell "5-2" give the first run
                                ' "5", so start_i becomes this row's index.
                                If matches_attw(0) = TextBox1.Text Then start_i = i
                            End If
                            If TextBox2.Text <> "" And matches_attw.Length > 0 Then
                                If matches_attw(0) = TextBox2.Text Then stop_i = i
                            End If
                        End If
                    End If

                Next
                '*****************************************************************************************
                For i = 0 To DataGridView1.Rows.Count - 1 'строки Таблицы
                    ' Column 4 must equal the chosen feeder; choosing "!Все" turns this filter
                    ' off.
                    If DataGridView1.Item(4, i).Value <> ComboBox1.Text And ComboBox1.Text <> "!Все" Then DataGridView1.Rows(i).Visible = False
                    Try
                        If ComboBox2.Text <> "!Все" Then
                            ' Column 18 holds "^"-separated entries, each with a key before "*".
                            ' The row stays visible only if some key equals ComboBox2's text, and
                            ' an empty cell hides it. For example, "A*1^B*2" keeps the row for
                            ' "B", but for "C" it is hidden at the last entry.
                            If DataGridView1.Item(18, i).Value <> "" And DataGridView1.Item(18, i).Value <> Nothing Then
                                Dim arr As String() = DataGridView1.Item(18, i).Value.ToString.Split("^")
                                For n = 0 To arr.Length - 1
                                    Dim arr2 As String() = arr(n).Split("*")
                                    If arr2(0) = ComboBox2.Text Then
                                        Exit For
                                    Else
                                        If n = arr.Length - 1 And arr2(0) <> ComboBox2.Text Then DataGridView1.Rows(i).Visible = False
                                    End If
                                Next
                            Else
                                DataGridView1.Rows(i).Visible = False
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        ' A failed comparison of column 24 is swallowed, leaving the row's
                        ' visibility unchanged.
                        If DataGridView1.Item(24, i).Value <> ComboBox4.Text And ComboBox4.Text <> "!Все" Then DataGridView1.Rows(i).Visible = False
                    Catch ex As Exception

                    End Try
                    '======================================================================================================================================================= =
                    If CheckBox2.Checked = False Then If DataGridView1.Item(6, i).Value = "Кабельная линия" Then DataGridView1.Rows(i).Visible = False
                    If CheckBox3.Checked = False Then If DataGridView1.Item(6, i).Value = "Муфта" Then DataGridView1.Rows(i).Visible = False
                    If CheckBox4.Checked = False Then If DataGridView1.Item(6, i).Value = "Закрытый переход" Then DataGridView1.Rows(i).Visible = False
                    ' A cleared check box hides rows of its column 6 type. Check box 5 covers
                    ' three pipe types at once, and a ticked box leaves those rows to the other
                    ' filters.
                    If CheckBox5.Checked = False Then If DataGridView1.Item(6, i).Value = "Трубный блок" Or DataGridView1.Item(6, i).Value = "Труба под дорогой" Or DataGridView1.Item(6, i).Value = "Труба с футляром" Then DataGridView1.Rows(i).Visible = False
                    '======================================================================================================================================================= =

                    If ComboBox3.SelectedIndex = 1 Then
                        ' In numeric range mode (index 1), pipe-type rows take their number from
                        ' column 19 and all other rows from column 3. The first digit run is
                        ' compared with both bounds, inclusive.
                        If DataGridView1.Item(6, i).Value = "Трубный блок" Or DataGridView1.Item(6, i).Value = "Труба под дорогой" Or DataGridView1.Item(6, i).Value = "Труба с футляром" Then

                            ' If a text box is not a whole number, or the cell has no digits, CInt
                            ' or the array index throws. The catch then skips the remaining bound
                            ' check and the row keeps its visibility.
                            Try
                                If TextBox1.Text <> "" Then

                                    Dim dds As String = CType(DataGridView1.Item(19, i).Value, String) 'ячейка таблицы в строке
                                    Dim matches = From M As Match In Regex.Matches(dds, "[0-9]+(\[0-9]+)?") 'курим БОГА регулярных выражений
                                    Dim matches2 = matches.Select(Function(M) M.Groups(0).Value)
                                    Dim matches_attw As String() = matches2.ToArray
                                    ' With TextBox1 "10", TextBox2 "11" and a cell "ПК12", the
                                    ' number is 12. The test 10 > 12 is false, so the lower bound
                                    ' keeps the row, but the upper-bound test below hides it.
                                    If CInt(TextBox1.Text) > CInt(matches_attw(0)) Then DataGridView1.Rows(i).Visible = False
                                End If
                                If TextBox2.Text <> "" Then
                                    Dim dds As String = CType(DataGridView1.Item(19, i).Value, String) 'ячейка таблицы в строке
                                    Dim matches = From M As Match In Regex.Matches(dds, "[0-9]+(\[0-9]+)?") 'курим БОГА регулярных выражений
                                    Dim matches2 = matches.Select(Function(M) M.Groups(0).Value)
                                    Dim matches_attw As String() = matches2.ToArray
                                    If CInt(TextBox2.Text) < CInt(matches_attw(0)) Then DataGridView1.Rows(i).Visible = False
                                End If
                            Catch ex2 As Exception

                            End Try
                        Else

                            ' The same parsing and inclusive bounds apply here, using column 3 for
                            ' non-pipe rows.
                            Try
                                If TextBox1.Text <> "" Then

                                    Dim dds As String = CType(DataGridView1.Item(3, i).Value, String) 'ячейка таблицы в строке
                                    Dim matches = From M As Match In Regex.Matches(dds, "[0-9]+(\[0-9]+)?") 'курим БОГА регулярных выражений
                                    Dim matches2 = matches.Select(Function(M) M.Groups(0).Value)
                                    Dim matches_attw As String() = matches2.ToArray
                                    If CInt(TextBox1.Text) > CInt(matches_attw(0)) Then DataGridView1.Rows(i).Visible = False
                                End If
                                If TextBox2.Text <> "" Then

                                    Dim dds As String = CType(DataGridView1.Item(3, i).Value, String) 'ячейка таблицы в строке
                                    Dim matches = From M As Match In Regex.Matches(dds, "[0-9]+(\[0-9]+)?") 'курим БОГА регулярных выражений
                                    Dim matches2 = matches.Select(Function(M) M.Groups(0).Value)
                                    Dim matches_attw As String() = matches2.ToArray
                                    If CInt(TextBox2.Text) < CInt(matches_attw(0)) Then DataGridView1.Rows(i).Visible = False
                                End If
                            Catch ex3 As Exception

                            End Try

                        End If
                    End If

                    ' This range compares row positions, not the numbers in the cells. With
                    ' start_i 7 and stop_i 20, only rows 7 to 20 stay eligible, whatever their own
                    ' support numbers are.
                    If ComboBox3.SelectedIndex = 2 Then 'работа с диапазоном по номерам опор
                        Try

                            If TextBox1.Text <> "" Then
                                If start_i > i Then DataGridView1.Rows(i).Visible = False
                            End If

                            If TextBox2.Text <> "" Then
                                If stop_i < i Then DataGridView1.Rows(i).Visible = False
                            End If
                        Catch ex4 As Exception

                        End Try
                    End If

                Next
                DataGridView1.Visible = True
            Catch ex As Exception
                ' After an unexpected error the grid is still shown again, and each row keeps
                ' whatever visibility it had reached.
                DataGridView1.Visible = True
            End Try
        End If

    End Sub
End Class
