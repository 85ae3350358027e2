' Applies the cable editor's row filter to DataGridView1 each time TextBox1 changes. A first pass
' makes every row visible again and, in "connection" mode, finds which rows' column 14 numbers
' equal the two text boxes. A second pass then hides rows that fail any active filter: the combo
' boxes, the type checkboxes in column 6, and either a numeric range or a row-index range chosen
' by ComboBox3. Filters only ever hide rows, so a row stays shown only if it passes all of them.
Imports System.Text.RegularExpressions

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Filtering runs only while koff is 0; for any other value, text edits leave row
        ' visibility untouched.
        If koff = 0 Then
            Try
                ' The grid is hidden while many rows change visibility and shown again by Finally,
                ' even when an exception escapes.
                DataGridView1.Visible = False
                ' Defaults of 0 and 1000000 mean no lower or upper cut when a text box matches no
                ' row.
                Dim k12 = 0
                Dim k13 = 1000000

                For s = 0 To DataGridView1.Rows.Count - 1
                    ' This reset must come before the second loop, because every later check can
                    ' only hide a row.
                    DataGridView1.Rows(s).Visible = True
                    '----------------------------------------------СОЕДИНЕНИЕ--------------------------
                    If ComboBox3.SelectedIndex = 2 Then
                        Dim jjj12 As String = DataGridView1.Item(14, s).Value
                        If jjj12 <> "" Then
                            ' val(0) is the first run of digits in the cell. A value with no
                            ' digits is skipped.
                            Dim collection As MatchCollection = Regex.Matches(jjj12, "[0-9]+(\[0-9]+)?")
                            Dim val() = collection.Cast(Of Match)().Select(Function(M) M.Groups(0).Value).ToArray
                            If TextBox1.Text <> "" And val.Length > 0 Then
                                ' If several rows match, the last one overwrites the earlier ones,
                                ' so the highest matching index wins.
                                If val(0) = TextBox1.Text Then
                                    k12 = s
                                End If
                            End If
                            If TextBox2.Text <> "" And val.Length > 0 Then
                                If val(0) = TextBox2.Text Then
                                    k13 = s
                                End If
                            End If
                        End If
                    End If
                    '-------------------------СОЕДИНЕНИЕ-------------------------------------------------
                Next


                For jj = 0 To DataGridView1.Rows.Count - 1

                    ' "!Все" turns this filter off; a comparison error here is not caught locally
                    ' and ends the whole pass through the outer Catch.
                    If DataGridView1.Item(4, jj).Value <> ComboBox1.Text And ComboBox1.Text <> "!Все" Then
                        DataGridView1.Rows(jj).Visible = False
                    End If
                    Try
                        If ComboBox2.Text <> "!Все" Then
                            ' When a ComboBox2 filter is active, an empty or Nothing column 18
                            ' hides the row.
                            If DataGridView1.Item(18, jj).Value <> "" And DataGridView1.Item(18, jj).Value <> Nothing Then
                                Dim jkjk As String = DataGridView1.Item(18, jj).Value.ToString
                                ' Column 18 holds "^"-separated entries whose part before "*" is
                                ' compared. For "А*1^Б*2" with ComboBox2 "Б", the first entry
                                ' misses but is not last, the second matches and exits, and the
                                ' row stays visible.
                                Dim jkjkNNN() As String = jkjk.Split("^")
                                For utut = 0 To jkjkNNN.Length - 1
                                    Dim jkjkNN() As String
                                    jkjkNN = jkjkNNN(utut).Split("*")
                                    If jkjkNN(0) = ComboBox2.Text Then
                                        Exit For
                                    Else
                                        If utut = jkjkNNN.Length - 1 And jkjkNN(0) <> ComboBox2.Text Then
                                            DataGridView1.Rows(jj).Visible = False
                                        End If
                                    End If
                                Next

                            Else
                                DataGridView1.Rows(jj).Visible = False
                            End If
                        End If
                    Catch ex As Exception

                    End Try


                    Try
                        ' Errors in this comparison are swallowed, so the row keeps whatever
                        ' visibility earlier checks gave it.
                        If DataGridView1.Item(24, jj).Value <> ComboBox4.Text And ComboBox4.Text <> "!Все" Then
                            DataGridView1.Rows(jj).Visible = False
                        End If
                    Catch ex As Exception

                    End Try


                    ' Each unchecked box hides its category in column 6, and the last box covers
                    ' three pipe kinds together.
                    If CheckBox2.Checked = False Then
                        If DataGridView1.Item(6, jj).Value = "Кабельная линия" Then
                            DataGridView1.Rows(jj).Visible = False
                        End If
                    End If
                    'Муфта
                    If CheckBox3.Checked = False Then
                        If DataGridView1.Item(6, jj).Value = "Муфта" Then
                            DataGridView1.Rows(jj).Visible = False
                        End If
                    End If
                    'Закрытый переход
                    If CheckBox4.Checked = False Then
                        If DataGridView1.Item(6, jj).Value = "Закрытый переход" Then
                            DataGridView1.Rows(jj).Visible = False
                        End If
                    End If
                    'Трубы (блоки)
                    If CheckBox5.Checked = False Then
                        If DataGridView1.Item(6, jj).Value = "Трубный блок" Or DataGridView1.Item(6, jj).Value = "Труба под дорогой" Or DataGridView1.Item(6, jj).Value = "Труба с футляром" Then
                            DataGridView1.Rows(jj).Visible = False
                        End If
                    End If


                    ' Range mode: the row stays only if the first number in the cell lies between
                    ' TextBox1 and TextBox2 inclusive. With "5" and "10", a cell "узел 7" gives 7
                    ' and is kept, while "12" is hidden.
                    If ComboBox3.SelectedIndex = 1 Then
                        '----------------------------------------------СОЕДИНИТЕЛЬНЫЕ МУФТЫ-------------------------------
                        If DataGridView1.Item(6, jj).Value = "Трубный блок" Or DataGridView1.Item(6, jj).Value = "Труба под дорогой" Or DataGridView1.Item(6, jj).Value = "Труба с футляром" Then

                            ' Non-numeric box text or a cell without digits throws here. The row
                            ' keeps its current visibility, and an error in the lower-bound check
                            ' also skips the upper-bound check.
                            Try
                                If TextBox1.Text <> "" Then
                                    Dim serg12 As String = DataGridView1.Item(19, jj).Value
                                    Dim collection As MatchCollection = Regex.Matches(serg12, "[0-9]+(\[0-9]+)?")
                                    Dim val() = collection.Cast(Of Match)().Select(Function(M) M.Groups(0).Value).ToArray

                                    If CInt(TextBox1.Text) > CInt(val(0)) Then
                                        DataGridView1.Rows(jj).Visible = False
                                    End If
                                End If
                                If TextBox2.Text <> "" Then
                                    Dim serg13 As String = DataGridView1.Item(19, jj).Value
                                    Dim collection As MatchCollection = Regex.Matches(serg13, "[0-9]+(\[0-9]+)?")
                                    Dim val() = collection.Cast(Of Match)().Select(Function(M) M.Groups(0).Value).ToArray

                                    If CInt(TextBox2.Text) < CInt(val(0)) Then
                                        DataGridView1.Rows(jj).Visible = False
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                        Else
                            Try
                                If TextBox1.Text <> "" Then
                                    Dim serg12 As String = DataGridView1.Item(3, jj).Value
                                    Dim collection As MatchCollection = Regex.Matches(serg12, "[0-9]+(\[0-9]+)?")
                                    Dim val() = collection.Cast(Of Match)().Select(Function(M) M.Groups(0).Value).ToArray

                                    If CInt(TextBox1.Text) > CInt(val(0)) Then
                                        DataGridView1.Rows(jj).Visible = False
                                    End If
                                End If

                                If TextBox2.Text <> "" Then
                                    Dim serg13 As String = DataGridView1.Item(3, jj).Value
                                    Dim collection As MatchCollection = Regex.Matches(serg13, "[0-9]+(\[0-9]+)?")
                                    Dim val() = collection.Cast(Of Match)().Select(Function(M) M.Groups(0).Value).ToArray

                                    If CInt(TextBox2.Text) < CInt(val(0)) Then
                                        DataGridView1.Rows(jj).Visible = False
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                    ' Connection mode keeps rows whose index lies between the rows matched in the
                    ' first loop. If TextBox1 matched row 3 and TextBox2 row 8, rows 0–2 and 9
                    ' onward are hidden.
                    If ComboBox3.SelectedIndex = 2 Then
                        '----------------------------СОЕДИНЕНИЕ---------------------------------
                        Try
                            If TextBox1.Text <> "" Then
                                If k12 > jj Then
                                    DataGridView1.Rows(jj).Visible = False
                                End If
                            End If
                            If TextBox2.Text <> "" Then
                                ' An empty TextBox2 skips this check, so k13's default never hides
                                ' anything unless text is present but unmatched, in which case
                                ' 1000000 leaves all rows kept.
                                If k13 < jj Then
                                    DataGridView1.Rows(jj).Visible = False
                                End If
                            End If

                        Catch ex As Exception

                        End Try


                    End If

                Next


                DataGridView1.Visible = True

            Catch ex As Exception
                ' Unguarded failures, such as in the first loop or the column 4 and column 6
                ' checks, stop filtering partway and are shown to the user.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            Finally
                DataGridView1.Visible = True
            End Try
        End If
    End Sub

End Class
