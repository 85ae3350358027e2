' Filters the rows of DataGridView1 whenever ComboBox2 or ComboBox4 changes, using the combo
' boxes, check boxes and the two text boxes as criteria. A first pass shows every row again and,
' when ComboBox3 is at index 2, finds the row indices that bound a range. A second pass applies
' each criterion in turn. Every criterion can only hide a row, so a row stays shown only if it
' passes all of them.
Imports System.Text.RegularExpressions
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged, ComboBox4.SelectedIndexChanged
        ' Filtering runs only while koff is zero; any other value leaves the grid untouched.
        If koff = 0 Then
            Try
                ' The grid is hidden while rows are toggled and shown again in the Finally block,
                ' even when an error stops the work.
                DataGridView1.Visible = False

                ' These defaults mean no cut: row 0 as the lower bound and 1000000 as the upper
                ' bound. They stay in force when a text box matches no row.
                Dim nom1 As Integer = 0
                Dim nom2 As Integer = 1000000
                For i = 0 To DataGridView1.Rows.Count - 1
                    ' Resetting every row first lets the later filters work by hiding only;
                    ' otherwise rows hidden by an earlier selection would stay hidden.
                    DataGridView1.Rows(i).Visible = True
                    Dim y As String
                    If ComboBox3.SelectedIndex = 2 Then
                        y = DataGridView1.Item(14, i).Value
                        If y <> "" Then
                            ' w(0) is the first run of digits in column 14. The match against the
                            ' text boxes is by text, so "05" does not match "5". If several rows
                            ' match, the last one wins. A cell with no digits is skipped.
                            Dim w() As String = (From M As Match In Regex.Matches(y, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray

                            If TextBox1.Text <> "" And w.Length > 0 Then
                                If w(0) = TextBox1.Text Then
                                    nom1 = i
                                End If
                            End If
                            If TextBox2.Text <> "" And w.Length > 0 Then
                                If w(0) = TextBox2.Text Then
                                    nom2 = i
                                End If
                            End If
                        End If
                    End If
                Next
                For i = 0 To DataGridView1.Rows.Count - 1
                    ' The text !Все switches a combo box filter off; otherwise column 4 must equal
                    ' ComboBox1's text exactly.
                    If DataGridView1.Item(4, i).Value <> ComboBox1.Text And ComboBox1.Text <> "!Все" Then DataGridView1.Rows(i).Visible = False
                    Try
                        If ComboBox2.Text <> "!Все" Then
                            ' Column 18 holds entries separated by ^, each with a key before its
                            ' first *. The row stays only if some key equals ComboBox2's text, so
                            ' A*1^B*2 survives for B. An empty cell hides the row, and errors here
                            ' are swallowed.
                            If DataGridView1.Item(18, i).Value <> "" And DataGridView1.Item(18, i).Value <> Nothing Then
                                Dim Файлы() As String
                                Файлы = DataGridView1.Item(18, i).Value.ToString.Split("^")
                                For ii = 0 To Файлы.Length - 1
                                    Dim шаг() As String = Файлы(ii).Split("*")
                                    If шаг(0) = ComboBox2.Text Then Exit For
                                    If ii = Файлы.Length - 1 And шаг(0) <> ComboBox2.Text Then DataGridView1.Rows(i).Visible = False
                                Next
                            Else
                                DataGridView1.Rows(i).Visible = False
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        If DataGridView1.Item(24, i).Value <> ComboBox4.Text And ComboBox4.Text <> "!Все" Then DataGridView1.Rows(i).Visible = False
                    Catch ex As Exception
                    End Try

                    ' Each unchecked box hides one kind of element by its type name in column 6;
                    ' CheckBox5 covers all three pipe types together.
                    If Not CheckBox2.Checked Then
                        If DataGridView1.Item(6, i).Value = "Кабельная линия" Then DataGridView1.Rows(i).Visible = False
                    End If
                    If Not CheckBox3.Checked Then
                        If DataGridView1.Item(6, i).Value = "Муфта" Then DataGridView1.Rows(i).Visible = False
                    End If
                    If Not CheckBox4.Checked Then
                        If DataGridView1.Item(6, i).Value = "Закрытый переход" Then DataGridView1.Rows(i).Visible = False
                    End If
                    If Not CheckBox5.Checked Then
                        If DataGridView1.Item(6, i).Value = "Трубный блок" Or DataGridView1.Item(6, i).Value = "Труба под дорогой" Or DataGridView1.Item(6, i).Value = "Труба с футляром" Then DataGridView1.Rows(i).Visible = False
                    End If

                    ' Index 1 is a numeric range, with TextBox1 as the minimum and TextBox2 as the
                    ' maximum. It tests the first number in column 19 for pipe rows and in column
                    ' 3 for the rest. With 10 and 50, a first number of 35 stays visible and 60 is
                    ' hidden.
                    If ComboBox3.SelectedIndex = 1 Then
                        If DataGridView1.Item(6, i).Value = "Трубный блок" Or DataGridView1.Item(6, i).Value = "Труба под дорогой" Or DataGridView1.Item(6, i).Value = "Труба с футляром" Then
                            Try
                                If TextBox1.Text <> "" Then
                                    Dim y1 As String
                                    y1 = DataGridView1.Item(19, i).Value
                                    Dim w() As String = (From M As Match In Regex.Matches(y1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray

                                    ' A cell without digits or a non-numeric text box throws, and
                                    ' the catch leaves the row unhidden. A failure on the minimum
                                    ' also skips the maximum check.
                                    If CInt(TextBox1.Text) > CInt(w(0)) Then DataGridView1.Rows(i).Visible = False
                                End If

                                If TextBox2.Text <> "" Then
                                    Dim y1 As String
                                    y1 = DataGridView1.Item(19, i).Value
                                    Dim w() As String = (From M As Match In Regex.Matches(y1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray

                                    If CInt(TextBox2.Text) < CInt(w(0)) Then DataGridView1.Rows(i).Visible = False
                                End If
                            Catch ex As Exception
                            End Try

                        Else
                            Try
                                If TextBox1.Text <> "" Then
                                    Dim y1 As String
                                    y1 = DataGridView1.Item(3, i).Value
                                    Dim w() As String = (From M As Match In Regex.Matches(y1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray

                                    If CInt(TextBox1.Text) > CInt(w(0)) Then DataGridView1.Rows(i).Visible = False
                                End If

                                If TextBox2.Text <> "" Then
                                    Dim y1 As String
                                    y1 = DataGridView1.Item(3, i).Value
                                    Dim w() As String = (From M As Match In Regex.Matches(y1, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray

                                    If CInt(TextBox2.Text) < CInt(w(0)) Then DataGridView1.Rows(i).Visible = False
                                End If
                            Catch ex As Exception
                            End Try

                        End If
                    End If

                    ' Index 2 keeps rows from nom1 to nom2 inclusive by grid position: with nom1 =
                    ' 3 and nom2 = 7, rows 3 to 7 survive.
                    If ComboBox3.SelectedIndex = 2 Then
                        Try
                            If TextBox1.Text <> "" Then
                                If nom1 > i Then DataGridView1.Rows(i).Visible = False
                            End If

                            If TextBox2.Text <> "" Then
                                If nom2 < i Then DataGridView1.Rows(i).Visible = False
                            End If
                        Catch ex As Exception
                        End Try

                    End If

                Next

            Catch ex As Exception
                ' Any error not caught inside stops the pass, so rows not yet reached keep their
                ' current visibility.
                MsgBox(ex.Message)
            Finally
                DataGridView1.Visible = True
            End Try
        End If
    End Sub
End Class
