' Filters the grid by checking every row again each time the handler runs. The first pass makes
' every row visible. When ComboBox3 has index 2, it also records which rows have column 14
' starting with the text of TextBox1 or TextBox2. The second pass hides a row when any filter
' rejects it: the combo box values for columns 4, 18 and 24, the check boxes against the kind in
' column 6, and a range built from the two text boxes. The first pass must finish before the
' second, because the row-index range uses the indices it found.
Imports System.Text.RegularExpressions
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ComboBox1 and ComboBox2 choose values for columns 4 and 18, and the text "!Все" turns that
    ''' filter off. TextBox1 and TextBox2 give the lower and upper bound of the range filter.
    ''' CheckBox2 to CheckBox5 decide whether each kind of row in column 6 stays visible.
    ''' </summary>
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Does nothing unless koff is 0. When it runs, it applies every filter on the form again, not
    ''' only the one tied to CheckBox5.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If koff = 0 Then
            Try

                ' The grid is hidden while rows are toggled one by one and shown again once both
                ' passes finish or one of them fails.
                DataGridView1.Visible = False
                ' start and i_km_end are row indices, not values from the cells. With the defaults
                ' 0 and 1000000, a text box that matches no row hides nothing in the second pass.
                Dim start As Integer = 0
                Dim i_km_end As Integer = 1000000

                ' A later matching row overwrites the stored index, so start and i_km_end end up
                ' as the last matching rows. For example, if TextBox1 matches rows 2 and 3, start
                ' becomes 3 and rows 0 to 2 are hidden.
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1.Rows(i).Visible = True

                    If ComboBox3.SelectedIndex = 2 Then
                        Dim i_km As String = DataGridView1.Item(14, i).Value
                        If i_km <> "" Then
                            ' PartyNames(0) is the first digit run in column 14, for example "12"
                            ' from "12+300". It is compared as text, so "012" would not match
                            ' "12". A cell with no digits is skipped.
                            Dim ms = From M As Match In Regex.Matches(i_km, "[0-9]+(\[0-9]+)?") Select M
                            Dim PartyNames() = ms.Select(Function(M) M.Groups(0).Value).ToArray

                            If TextBox1.Text <> "" And PartyNames.Length > 0 Then
                                If PartyNames(0) = TextBox1.Text Then
                                    start = i
                                End If
                            End If

                            If TextBox2.Text <> "" And PartyNames.Length > 0 Then
                                If PartyNames(0) = TextBox2.Text Then
                                    i_km_end = i
                                End If
                            End If

                        End If
                    End If


                Next

                ' Every check below can only set Visible to False, so a row stays shown only if it
                ' passes them all. Because of this, the order of the checks does not change the
                ' result.
                For i As Integer = 0 To DataGridView1.Rows.Count - 1

                    If DataGridView1.Item(4, i).Value <> ComboBox1.Text And ComboBox1.Text <> "!Все" Then
                        DataGridView1.Rows(i).Visible = False
                    End If

                    Try
                        If ComboBox2.Text <> "!Все" Then
                            ' Column 18 holds entries separated by "^", and each entry's key is
                            ' the text before its first "*". For "A*1^B*2" the keys are "A" and
                            ' "B". With ComboBox2 set to "B", the loop exits at the second entry
                            ' and the row stays. With "C", the loop reaches the last entry without
                            ' a match and hides the row. An empty cell hides the row at once.
                            If DataGridView1.Item(18, i).Value <> "" And DataGridView1.Item(18, i).Value <> Nothing Then
                                Dim spl = DataGridView1.Item(18, i).Value.ToString.Split("^")
                                For i1 As Integer = 0 To spl.Length - 1
                                    Dim spl1 = spl(i1).Split("*")
                                    If spl1(0) = ComboBox2.Text Then
                                        Exit For
                                    ElseIf (i1 = spl.Length - 1) And spl1(0) <> ComboBox2.Text Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                Next

                            Else
                                DataGridView1.Rows(i).Visible = False
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    ' If reading or comparing column 24 throws, the row keeps the visibility the
                    ' earlier filters gave it.
                    Try
                        If DataGridView1.Item(24, i).Value <> ComboBox4.Text And ComboBox4.Text <> "!Все" Then
                            DataGridView1.Rows(i).Visible = False
                        End If
                    Catch ex As Exception

                    End Try

                    ' Each check box covers one kind of row, except CheckBox5, which covers three
                    ' pipe kinds.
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


                    ' With ComboBox3 at index 1, the text boxes form an inclusive numeric range.
                    ' It is tested on the first digit run of column 19 for the three pipe kinds
                    ' and of column 3 for every other row. Example: bounds 10 and 20 keep a value
                    ' of 15 and hide 25, because 20 < 25.
                    If ComboBox3.SelectedIndex = 1 Then

                        If DataGridView1.Item(6, i).Value = "Трубный блок" Or DataGridView1.Item(6, i).Value = "Труба под дорогой" Or DataGridView1.Item(6, i).Value = "Труба с футляром" Then
                            ' Both bounds share one Try. If CInt fails on the text, or the cell
                            ' has no digits so PartyNames(0) is out of range, the TextBox2 check
                            ' is skipped and the row keeps its current visibility.
                            Try
                                If TextBox1.Text <> "" Then


                                    Dim i_pic As String = DataGridView1.Item(19, i).Value
                                    Dim ms = From M As Match In Regex.Matches(i_pic, "[0-9]+(\[0-9]+)?") Select M
                                    Dim PartyNames() = ms.Select(Function(M) M.Groups(0).Value).ToArray
                                    If CInt(TextBox1.Text) > CInt(PartyNames(0)) Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                End If

                                If TextBox2.Text <> "" Then

                                    Dim i_pic As String = DataGridView1.Item(19, i).Value
                                    Dim ms = From M As Match In Regex.Matches(i_pic, "[0-9]+(\[0-9]+)?") Select M
                                    Dim PartyNames() = ms.Select(Function(M) M.Groups(0).Value).ToArray
                                    If CInt(TextBox2.Text) < CInt(PartyNames(0)) Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        Else
                            ' Same bounds and failure handling as the pipe branch, but read from
                            ' column 3.
                            Try
                                If TextBox1.Text <> "" Then


                                    Dim i_pic As String = DataGridView1.Item(3, i).Value
                                    Dim ms = From M As Match In Regex.Matches(i_pic, "[0-9]+(\[0-9]+)?") Select M
                                    Dim PartyNames() = ms.Select(Function(M) M.Groups(0).Value).ToArray
                                    If CInt(TextBox1.Text) > CInt(PartyNames(0)) Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                End If

                                If TextBox2.Text <> "" Then

                                    Dim i_pic As String = DataGridView1.Item(3, i).Value
                                    Dim ms = From M As Match In Regex.Matches(i_pic, "[0-9]+(\[0-9]+)?") Select M
                                    Dim PartyNames() = ms.Select(Function(M) M.Groups(0).Value).ToArray
                                    If CInt(TextBox2.Text) < CInt(PartyNames(0)) Then
                                        DataGridView1.Rows(i).Visible = False
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If


                    ' With ComboBox3 at index 2, the bounds are the row positions found in the
                    ' first pass. Rows before start and after i_km_end are hidden, while both
                    ' matching rows stay visible.
                    If ComboBox3.SelectedIndex = 2 Then
                        Try
                            If TextBox1.Text <> "" Then
                                If start > i Then
                                    DataGridView1.Rows(i).Visible = False
                                End If
                            End If

                            If TextBox2.Text <> "" Then
                                If i_km_end < i Then
                                    DataGridView1.Rows(i).Visible = False
                                End If
                            End If

                        Catch ex As Exception

                        End Try

                    End If


                Next

                ' The grid is shown again on both paths, so a failure partway through never leaves
                ' it hidden. Rows already processed keep the visibility they were given.
                DataGridView1.Visible = True
            Catch ex As Exception
                DataGridView1.Visible = True

            End Try
        End If
    End Sub

End Class
