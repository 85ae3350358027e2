' Re-applies every filter of the cable editor grid whenever CheckBox3 is toggled, but only while
' koff is 0. A first pass makes all rows visible again and, in mode 2 of ComboBox3, finds the row
' indexes that bound the range. A second pass hides each row that fails any filter, so the filters
' combine as AND. The combo boxes match cell text, CheckBoxes 2 to 5 hide object types held in
' column 6, and ComboBox3 picks how TextBox1 and TextBox2 bound the range.
Imports System.Text.RegularExpressions
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If koff = 0 Then
            Try
                ' The grid stays hidden while rows change, so it is redrawn once at the end; both
                ' the normal path and the outer Catch show it again.
                DataGridView1.Visible = False
                ' With no matching row, n stays 0 and k stays 1000000, so neither hides anything
                ' in a grid with fewer rows than that.
                Dim n As Integer = 0
                Dim k As Integer = 1000000
                For i = 0 To DataGridView1.Rows.Count - 1
                    ' The reset must come first, because every later step only hides rows and
                    ' never shows them.
                    DataGridView1.Rows(i).Visible = True
                    If ComboBox3.SelectedIndex = 2 Then
                        'Создаем массив номера трубопровода
                        Dim supD As String = DataGridView1.Item(14, i).Value
                        If supD <> "" Then
                            ' Only the first match in column 14 is used as the row's number.
                            Dim strArr = (From M As Match In Regex.Matches(supD, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                            If TextBox1.Text <> "" Then
                                ' This compares text, not numbers, so "07" does not match "7". A
                                ' cell with no digits is skipped.
                                If strArr.Length > 0 AndAlso strArr(0) = TextBox1.Text Then
                                    ' Each later match overwrites n, so the last matching row
                                    ' wins; the same holds for k below.
                                    n = i
                                End If
                            End If
                            If TextBox2.Text <> "" Then
                                If strArr.Length > 0 AndAlso strArr(0) = TextBox2.Text Then
                                    k = i
                                End If
                            End If
                        End If
                    End If
                Next i

                For j = 0 To DataGridView1.Rows.Count - 1
                    ' The text "!Все" in a combo box turns that filter off; here column 4 must
                    ' equal ComboBox1 exactly.
                    If DataGridView1.Item(4, j).Value <> ComboBox1.Text And ComboBox1.Text <> "!Все" Then DataGridView1.Rows(j).Visible = False
                    Try
                        If ComboBox2.Text <> "!Все" Then
                            ' When the ComboBox2 filter is on, a row with an empty or Nothing
                            ' value in column 18 is hidden.
                            If DataGridView1.Item(18, j).Value <> "" And DataGridView1.Item(18, j).Value <> Nothing Then
                                ' Column 18 holds "^"-separated entries whose first "*" field is
                                ' compared, e.g. "A*1^B*2" with ComboBox2 "B" exits at the second
                                ' entry and stays visible, while "C" reaches the last entry
                                ' unmatched and hides the row.
                                Dim arr() As String = DataGridView1.Item(18, j).Value.ToString().Split("^")
                                For m = 0 To arr.Length - 1
                                    Dim arr2() = arr(m).Split("*")
                                    If (arr2(0) = ComboBox2.Text) Then
                                        Exit For
                                    ElseIf m = arr.Length - 1 And arr2(0) <> ComboBox2.Text Then
                                        DataGridView1.Rows(j).Visible = False
                                    End If
                                Next
                            Else
                                DataGridView1.Rows(j).Visible = False
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        ' Column 24 is compared with ComboBox4 the same way; any error while
                        ' reading leaves the row as it was.
                        If DataGridView1.Item(24, j).Value <> ComboBox4.Text And ComboBox4.Text <> "!Все" Then DataGridView1.Rows(j).Visible = False
                    Catch ex As Exception

                    End Try

                    ' An unchecked box hides its object type; CheckBox5 covers all three pipe
                    ' types at once.
                    If CheckBox2.Checked = False Then
                        If DataGridView1.Item(6, j).Value = "Кабельная линия" Then DataGridView1.Rows(j).Visible = False
                    End If
                    If CheckBox3.Checked = False Then
                        If DataGridView1.Item(6, j).Value = "Муфта" Then DataGridView1.Rows(j).Visible = False
                    End If
                    If CheckBox4.Checked = False Then
                        If DataGridView1.Item(6, j).Value = "Закрытый переход" Then DataGridView1.Rows(j).Visible = False
                    End If
                    If CheckBox5.Checked = False Then
                        If DataGridView1.Item(6, j).Value = "Трубный блок" Or DataGridView1.Item(6, j).Value = "Труба под дорогой" Or DataGridView1.Item(6, j).Value = "Труба с футляром" Then DataGridView1.Rows(j).Visible = False
                    End If

                    ' Mode 1 compares numbers: e.g. TextBox1 "5" and TextBox2 "10" keep a row
                    ' whose number is 7 and hide one whose number is 12.
                    If ComboBox3.SelectedIndex = 1 Then
                        If DataGridView1.Item(6, j).Value = "Трубный блок" Or DataGridView1.Item(6, j).Value = "Труба под дорогой" Or DataGridView1.Item(6, j).Value = "Труба с футляром" Then
                            Try
                                If TextBox1.Text <> "" Then
                                    ' Pipe rows take their number from column 19, all other rows
                                    ' from column 3.
                                    Dim UCHASTOK As String = DataGridView1.Item(19, j).Value
                                    Dim strArr = (From M As Match In Regex.Matches(UCHASTOK, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                    ' A cell with no digits or a non-numeric text box makes
                                    ' strArr(0) or CInt throw, and the Catch leaves the row as it
                                    ' was.
                                    If (CInt(TextBox1.Text) > CInt(strArr(0))) Then
                                        DataGridView1.Rows(j).Visible = False
                                    End If
                                End If
                                If TextBox2.Text <> "" Then
                                    Dim UCHASTOK As String = DataGridView1.Item(19, j).Value
                                    Dim strArr2 = (From M As Match In Regex.Matches(UCHASTOK, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                    If CInt(TextBox2.Text) < CInt(strArr2(0)) Then
                                        DataGridView1.Rows(j).Visible = False
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        Else
                            Try
                                If TextBox1.Text <> "" Then
                                    Dim UCHASTOK As String = DataGridView1.Item(3, j).Value
                                    Dim strArr = (From M As Match In Regex.Matches(UCHASTOK, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                    If (CInt(TextBox1.Text) > CInt(strArr(0))) Then
                                        DataGridView1.Rows(j).Visible = False
                                    End If
                                End If
                                If TextBox2.Text <> "" Then
                                    Dim UCHASTOK As String = DataGridView1.Item(3, j).Value
                                    Dim strArr2 = (From M As Match In Regex.Matches(UCHASTOK, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                    If CInt(TextBox2.Text) < CInt(strArr2(0)) Then
                                        DataGridView1.Rows(j).Visible = False
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    ' Mode 2 keeps rows by position: if TextBox1 "3" matched row 4 and TextBox2
                    ' "8" matched row 9, only rows 4 to 9 stay visible.
                    If ComboBox3.SelectedIndex = 2 Then
                        Try
                            If TextBox1.Text <> "" Then
                                If n > j Then
                                    DataGridView1.Rows(j).Visible = False
                                End If
                            End If
                            If TextBox2.Text <> "" Then
                                If k < j Then
                                    DataGridView1.Rows(j).Visible = False
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next j
                DataGridView1.Visible = True
            Catch ex As Exception
                DataGridView1.Visible = True
            End Try
        End If
    End Sub

End Class
