' Re-applies the row filters of DataGridView1 whenever CheckBox4 toggles, but only while koff is
' 0. A first pass makes every row visible and, in ComboBox3 mode 2, finds boundary rows by the
' first number in column 14. A second pass hides each row that fails any active filter: text
' matches on columns 4, 18 and 24, the type checkboxes on column 6, and a numeric or row-position
' range taken from TextBox1 and TextBox2. Filters only hide rows, so a row stays visible only if
' it passes all of them.
Imports System.Text.RegularExpressions

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        ' While koff is nonzero the toggle changes nothing in the grid, so the current row
        ' visibility is left as it is.
        If koff = 0 Then
            Try
                ' The grid stays hidden while rows are toggled one by one, and both the normal
                ' path and the outer Catch show it again.
                DataGridView1.Visible = False
                Dim ieust As Integer = 0
                ' These defaults apply when no row matches. A start of 0 hides nothing, and an end
                ' of 1000000 hides nothing in any grid with fewer rows than that.
                Dim ipstust As Integer = 1000000
                For i = 0 To DataGridView1.Rows.Count - 1


                    ' Every row is made visible first because the second pass can only hide rows;
                    ' it never shows them again.
                    DataGridView1.Rows(i).Visible = True
                    If ComboBox3.SelectedIndex = 2 Then
                        Dim st = CStr(DataGridView1(14, i).Value)
                        If st <> "" Then
                            ' Each element is a match's full text, and only str(0) is used later;
                            ' for a cell such as "12-3" it is "12".
                            Dim str As String() = (From M As Match In Regex.Matches(st, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray


                            If TextBox1.Text <> "" AndAlso str.Length > 0 Then
                                ' The match is a string comparison, so "012" does not equal "12".
                                ' If several rows match, the last one wins.
                                If str(0) = TextBox1.Text Then
                                    ieust = i
                                End If
                            End If
                            If TextBox2.Text <> "" AndAlso str.Length > 0 Then
                                If str(0) = TextBox2.Text Then
                                    ipstust = i
                                End If
                            End If
                        End If
                    End If
                Next
                For i = 0 To DataGridView1.Rows.Count - 1
                    ' "!Все" in a combo box turns its filter off; otherwise column 4 must equal
                    ' ComboBox1's text.
                    If DataGridView1(4, i).Value <> ComboBox1.Text And ComboBox1.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If
                    Try
                        If ComboBox2.Text <> "!Все" Then
                            ' With the ComboBox2 filter active, a row whose column 18 is empty or
                            ' Nothing is hidden outright.
                            If DataGridView1(18, i).Value <> "" And DataGridView1(18, i).Value <> Nothing Then
                                ' Column 18 holds '^'-separated entries whose first '*'-part is
                                ' compared. For "A*1^B*2" and ComboBox2 "B", the second entry
                                ' matches and the row stays visible.
                                Dim strarr As String() = DataGridView1(18, i).Value.ToString.Split("^")
                                For i2 = 0 To strarr.Length - 1
                                    Dim ggg As String() = strarr(i2).Split("*")
                                    If ggg(0) = ComboBox2.Text Then
                                        Exit For
                                    End If
                                    ' The row is hidden only after the last entry has been checked
                                    ' without a match.
                                    If i2 = strarr.Length - 1 And ggg(0) <> ComboBox2.Text Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                Next
                            Else
                                DataGridView1.Rows(i).Visible = False
                            End If
                        End If

                    Catch ex As Exception


                    End Try

                    ' An exception in this comparison is ignored, so the row keeps whatever
                    ' visibility the earlier filters gave it.
                    Try
                        If DataGridView1(24, i).Value <> ComboBox4.Text And ComboBox4.Text <> "!Все" Then
                            DataGridView1.Rows(i).Visible = False
                        End If
                    Catch ex As Exception

                    End Try

                    ' Each unchecked box hides one type in column 6, and CheckBox5 covers all
                    ' three pipe types at once.
                    If CheckBox2.Checked = False Then
                        If (DataGridView1(6, i).Value = "Кабельная линия") Then
                            DataGridView1.Rows(i).Visible = False
                        End If
                    End If
                    If CheckBox3.Checked = False Then
                        If (DataGridView1(6, i).Value = "Муфта") Then
                            DataGridView1.Rows(i).Visible = False
                        End If
                    End If
                    If CheckBox4.Checked = False Then
                        If (DataGridView1(6, i).Value = "Закрытый переход") Then
                            DataGridView1.Rows(i).Visible = False
                        End If
                    End If
                    If CheckBox5.Checked = False Then
                        If DataGridView1(6, i).Value = "Трубный блок" Or DataGridView1(6, i).Value = "Труба под дорогой" Or DataGridView1(6, i).Value = "Труба с футляром" Then
                            DataGridView1.Rows(i).Visible = False
                        End If
                    End If


                    ' In mode 1, pipe rows are compared on column 19 and all other rows on column
                    ' 3. Each uses the first number in its cell.
                    If ComboBox3.SelectedIndex = 1 Then
                        If DataGridView1(6, i).Value = "Трубный блок" Or DataGridView1(6, i).Value = "Труба под дорогой" Or DataGridView1(6, i).Value = "Труба с футляром" Then
                            Try
                                If TextBox1.Text <> "" Then
                                    Dim st = CStr(DataGridView1(19, i).Value)
                                    Dim str As String() = (From M As Match In Regex.Matches(st, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                    ' With TextBox1 "10" and TextBox2 "20", a cell "15 m" stays
                                    ' visible, while "25" or "5" is hidden.
                                    If CInt(TextBox1.Text) > CInt(str(0)) Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                End If

                                If TextBox2.Text <> "" Then
                                    Dim st = CStr(DataGridView1(19, i).Value)
                                    Dim str As String() = (From M As Match In Regex.Matches(st, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                    If CInt(TextBox2.Text) < CInt(str(0)) Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                End If

                            Catch ex As Exception

                            End Try
                        Else
                            Try
                                If TextBox1.Text <> "" Then
                                    Dim st = CStr(DataGridView1(3, i).Value)
                                    Dim str As String() = (From M As Match In Regex.Matches(st, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                    If CInt(TextBox1.Text) > CInt(str(0)) Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                End If

                                If TextBox2.Text <> "" Then
                                    Dim st = CStr(DataGridView1(3, i).Value)
                                    Dim str As String() = (From M As Match In Regex.Matches(st, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                    If CInt(TextBox2.Text) < CInt(str(0)) Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                End If

                            Catch ex As Exception

                            End Try
                        End If
                    End If

                    ' Mode 2 keeps only rows whose index lies from ieust to ipstust inclusive,
                    ' both found in the first pass.
                    If ComboBox3.SelectedIndex = 2 Then

                        Try
                            If TextBox1.Text <> "" Then
                                If ieust > i Then
                                    DataGridView1.Rows(i).Visible = False
                                End If
                            End If


                            If TextBox2.Text <> "" Then

                                If ipstust < i Then
                                    DataGridView1.Rows(i).Visible = False
                                End If
                            End If

                        Catch ex As Exception

                        End Try

                    End If


                Next

                ' The grid is redrawn once here, after every row has been decided.
                DataGridView1.Visible = True

            Catch ex As Exception
                DataGridView1.Visible = True
            End Try
        End If
    End Sub
End Class
