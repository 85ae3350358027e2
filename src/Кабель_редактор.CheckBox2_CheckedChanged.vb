' Recomputes which rows of DataGridView1 are shown, applying every filter control on the form
' together rather than only this checkbox. A first pass makes every row visible again. In
' positional mode (ComboBox3 index 2) it also records the row indexes whose column 14 number
' matches the two text boxes. A second pass hides each row that fails a filter: exact matches on
' columns 4, 18 and 24, object-type checkboxes on column 6, and a numeric or positional range from
' TextBox1 and TextBox2. Because the second pass only hides rows, a row stays visible only if it
' passes all filters.
Imports System.Data
Imports System.Text.RegularExpressions
Imports System.Data.SQLite
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        ' While koff is non-zero the handler does nothing, and the grid keeps its current row
        ' visibility.
        If koff = 0 Then
            Try
                ' The grid is hidden during both passes and shown again in the Finally block, so
                ' it comes back even when filtering throws.
                DataGridView1.Visible = False

                ' min and max are row indexes, not values. The defaults 0 and 1000000 leave every
                ' row in range when a text box matches nothing.
                Dim min As Integer = 0
                Dim max As Integer = 1000000
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    ' Resetting every row here lets the second pass start from all rows visible,
                    ' so a loosened filter shows its rows again.
                    DataGridView1.Rows(i).Visible = True


                    If ComboBox3.SelectedIndex = 2 Then
                        Dim s As String = DataGridView1.Item(14, i).Value
                        If s <> "" Then
                            ' FR(0) is the first run of digits in column 14; for example, "12-А"
                            ' gives "12". A cell with no digits is skipped.
                            Dim FR As String() = Regex.Matches(s, "[0-9]+(\[0-9]+)?").Cast(Of Match).Select(Function(M) M.Groups(0).Value).ToArray()
                            If TextBox1.Text <> "" And FR.Length > 0 Then
                                ' The scan keeps going after a match, so if several rows share the
                                ' number, the last one wins. The comparison is between strings, so
                                ' "05" does not equal "5".
                                If FR(0) = TextBox1.Text Then
                                    min = i
                                End If
                            End If
                            If TextBox2.Text <> "" And FR.Length > 0 Then
                                If FR(0) = TextBox2.Text Then
                                    max = i
                                End If
                            End If
                        End If
                    End If
                Next
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    ' "!Все" is the entry that turns this filter off; otherwise column 4 must
                    ' equal the combo text.
                    If DataGridView1.Item(4, i).Value <> ComboBox1.Text And ComboBox1.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    Try
                        If ComboBox2.Text <> "!Все" Then
                            If DataGridView1.Item(18, i).Value <> "" And DataGridView1.Item(18, i).Value <> Nothing Then
                                ' Column 18 holds entries separated by "^", each with a key before
                                ' "*". The row stays visible if any key equals ComboBox2.Text. For
                                ' example, "A*1^B*2" with "B" exits at g = 1 and keeps the row,
                                ' while "C" reaches the last entry unmatched and hides it.
                                Dim An() As String = DataGridView1.Item(18, i).Value.ToString.Split("^")
                                For g As Integer = 0 To An.Length - 1
                                    Dim An2() As String = An(g).Split("*")
                                    If An2(0) = ComboBox2.Text Then
                                        Exit For 'закрывает эту бадяду когда находит первый объект, если ничего неужно то сработает последнее условие
                                    Else
                                        If g = An.Length - 1 And An2(0) <> ComboBox2.Text Then  'если равно последнему кабельному объекту в строке, то делает неактивной
                                            DataGridView1.Rows(i).Visible = False
                                        End If
                                    End If
                                Next
                            Else
                                ' An empty column 18 cannot match a specific selection, so the row
                                ' is hidden.
                                DataGridView1.Rows(i).Visible = False
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Any error in this comparison is swallowed, leaving the visibility set by
                        ' the earlier filters.
                        If DataGridView1.Item(24, i).Value <> ComboBox4.Text And ComboBox4.Text <> "!Все" Then
                            DataGridView1.Rows(i).Visible = False
                        End If
                    Catch ex As Exception
                    End Try
                    ' Each unchecked type box hides its object types by column 6. CheckBox5 covers
                    ' three pipe types at once.
                    If CheckBox2.Checked = False Then
                        If DataGridView1.Item(6, i).Value = "Кабельная линия" Then
                            DataGridView1.Rows(i).Visible = False
                        End If
                    End If
                    If CheckBox3.Checked = False Then
                        If DataGridView1.Item(6, i).Value = "Муфта" Then
                            DataGridView1.Rows(i).Visible = False
                        End If
                    End If
                    If CheckBox4.Checked = False Then
                        If DataGridView1.Item(6, i).Value = "Закрытый переход" Then
                            DataGridView1.Rows(i).Visible = False
                        End If
                    End If
                    If CheckBox5.Checked = False Then
                        If DataGridView1.Item(6, i).Value = "Трубный блок" Or DataGridView1.Item(6, i).Value = "Труба под дорогой" Or DataGridView1.Item(6, i).Value = "Труба с футляром" Then
                            DataGridView1.Rows(i).Visible = False
                        End If
                    End If

                    ' Mode 1 is a numeric range. Pipe rows take their number from column 19 and
                    ' other rows from column 3. A row is hidden when its first number is below
                    ' TextBox1 or above TextBox2. With TextBox1 = 5 and TextBox2 = 10, "K-12"
                    ' gives 12 and is hidden, while "K-7" stays.
                    If ComboBox3.SelectedIndex = 1 Then
                        If DataGridView1.Item(6, i).Value = "Трубный блок" Or DataGridView1.Item(6, i).Value = "Труба под дорогой" Or DataGridView1.Item(6, i).Value = "Труба с футляром" Then
                            Try
                                If TextBox1.Text <> "" Then
                                    Dim s As String = DataGridView1.Item(19, i).Value
                                    Dim FR As String() = Regex.Matches(s, "[0-9]+(\[0-9]+)?").Cast(Of Match).Select(Function(M) M.Groups(0).Value).ToArray()
                                    ' If the cell has no digits, FR(0) fails, and if the box text
                                    ' is not numeric, CInt fails. Either way the Catch skips the
                                    ' rest of this range check, and the row keeps its visibility.
                                    If CInt(TextBox1.Text) > CInt(FR(0)) Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                End If
                                If TextBox2.Text <> "" Then
                                    Dim s As String = DataGridView1.Item(19, i).Value
                                    Dim FR As String() = Regex.Matches(s, "[0-9]+(\[0-9]+)?").Cast(Of Match).Select(Function(M) M.Groups(0).Value).ToArray()
                                    If CInt(TextBox2.Text) < CInt(FR(0)) Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        Else
                            Try
                                If TextBox1.Text <> "" Then
                                    Dim s As String = DataGridView1.Item(3, i).Value
                                    Dim FR As String() = Regex.Matches(s, "[0-9]+(\[0-9]+)?").Cast(Of Match).Select(Function(M) M.Groups(0).Value).ToArray()
                                    If CInt(TextBox1.Text) > CInt(FR(0)) Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                End If
                                If TextBox2.Text <> "" Then
                                    Dim s As String = DataGridView1.Item(3, i).Value
                                    Dim FR As String() = Regex.Matches(s, "[0-9]+(\[0-9]+)?").Cast(Of Match).Select(Function(M) M.Groups(0).Value).ToArray()
                                    If CInt(TextBox2.Text) < CInt(FR(0)) Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End If

                    ' Mode 2 is positional: rows before the min index or after the max index found
                    ' in the first pass are hidden. If TextBox1 matched row 3 and TextBox2 matched
                    ' row 8, only rows 3 to 8 can stay visible.
                    If ComboBox3.SelectedIndex = 2 Then
                        Try
                            If TextBox1.Text <> "" Then
                                If min > i Then
                                    DataGridView1.Rows(i).Visible = False
                                End If
                            End If
                            If TextBox2.Text <> "" Then
                                If max < i Then
                                    DataGridView1.Rows(i).Visible = False
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Catch ex As Exception
            Finally
                DataGridView1.Visible = True
            End Try
        End If

    End Sub
End Class
