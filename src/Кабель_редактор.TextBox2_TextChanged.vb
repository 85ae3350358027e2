' Filters the rows of DataGridView1 each time TextBox2 changes, but only while koff is 0. A first
' pass makes every row visible again. When ComboBox3 is at index 2, that pass also finds the rows
' whose column 14 starts with the numbers typed in TextBox1 and TextBox2. A second pass hides each
' row that fails any active filter: line type, ОИСУ, ПС, the object kinds switched off by
' CheckBox2 to CheckBox5, and a From/To range taken either from numbers inside cells (ComboBox3
' index 1) or from row positions (index 2). Filters only ever hide rows, so a row stays visible
' only if it passes every one of them.
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds visibility from scratch on every keystroke, so the result depends only on the
    ''' current control values and not on earlier filtering.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        If koff = 0 Then
            Try
                ' The grid is hidden while row visibility is changed one row at a time and shown
                ' again once every row has been processed.
                Me.DataGridView1.Visible = False

                ' Default bounds: row 0 and 1000000 do not restrict anything, so a From/To value
                ' that matches no row leaves that side of the range open.
                Dim rownum As Integer = 0
                Dim rownum2 As Integer = 1000000

                ' Every row is made visible first, because the second loop can only hide rows.
                For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
                    Me.DataGridView1.Rows(i).Visible = True

                    If Me.ComboBox3.SelectedIndex = 2 Then
                        Dim rak As String = ""

                        ' Only the first number found in column 14 is used to locate the From and
                        ' To rows.
                        rak = CType(Me.DataGridView1(14, i).Value, String)

                        If rak <> "" Then
                            Dim matches = System.Text.RegularExpressions.Regex.Matches(rak, "[0-9]+(\[0-9]+)?")
                            Dim array As String() = ( _
                                From M As System.Text.RegularExpressions.Match In matches _
                                Select M.Groups(0).Value).ToArray()


                            ' Comparison is textual and the last matching row wins, so if rows 3
                            ' and 8 both start with the typed number, rownum ends up as 8.
                            If Me.TextBox1.Text <> "" And array.Length > 0 Then
                                If CType(array(0), String) = Me.TextBox1.Text Then
                                    rownum = i
                                End If
                            End If

                            If Me.TextBox2.Text <> "" And array.Length > 0 Then
                                If CType(array(0), String) = Me.TextBox2.Text Then
                                    rownum2 = i
                                End If
                            End If
                        End If

                    End If
                Next

                ' Each filter below may hide row j independently. The filter on column 4 is
                ' skipped when ComboBox1 shows "!Все".
                For j As Integer = 0 To Me.DataGridView1.Rows.Count - 1

                    'Тип ЛЭП
                    If Me.DataGridView1(4, j).Value <> Me.ComboBox1.Text And Me.ComboBox1.Text <> "!Все" Then
                        Me.DataGridView1.Rows(j).Visible = False
                    End If

                    'ОИСУ
                    Try
                        If Me.ComboBox2.Text <> "!Все" Then
                            If Me.DataGridView1(18, j).Value <> "" And Me.DataGridView1(18, j).Value <> Nothing Then
                                ' Column 18 holds entries separated by "^", each of the form
                                ' name*rest. The row stays visible as soon as any entry's name
                                ' equals ComboBox2; an empty cell hides it.
                                Dim du As String() = Me.DataGridView1(18, j).Value.ToString.Split("^")
                                For k As Integer = 0 To du.Length - 1
                                    Dim du2 As String() = du(k).Split("*")
                                    If du2(0) = Me.ComboBox2.Text Then Exit For
                                    ' Reached only on the last entry when no earlier entry
                                    ' matched, e.g. "A*1^B*2" with ComboBox2 "C" hides the row.
                                    If k = du.Length - 1 And du2(0) <> Me.ComboBox2.Text Then Me.DataGridView1.Rows(j).Visible = False
                                Next
                            Else
                                Me.DataGridView1.Rows(j).Visible = False
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    'ПС
                    Try
                        ' Any exception from comparing column 24 is swallowed and leaves the row
                        ' as it is.
                        If Me.DataGridView1(24, j).Value <> Me.ComboBox4.Text And Me.ComboBox4.Text <> "!Все" Then
                            Me.DataGridView1.Rows(j).Visible = False
                        End If
                    Catch ex As Exception

                    End Try

                    ' An unchecked box hides every row of the matching kind in column 6. CheckBox5
                    ' covers all three pipe kinds together.
                    If Me.CheckBox2.Checked = False Then
                        If Me.DataGridView1(6, j).Value = "Кабельная линия" Then Me.DataGridView1.Rows(j).Visible = False
                    End If

                    If Me.CheckBox3.Checked = False Then
                        If Me.DataGridView1(6, j).Value = "Муфта" Then Me.DataGridView1.Rows(j).Visible = False
                    End If

                    If Me.CheckBox4.Checked = False Then
                        If Me.DataGridView1(6, j).Value = "Закрытый переход" Then Me.DataGridView1.Rows(j).Visible = False
                    End If

                    If Me.CheckBox5.Checked = False Then
                        If Me.DataGridView1(6, j).Value = "Трубный блок" Or Me.DataGridView1(6, j).Value = "Труба под дорогой" Or Me.DataGridView1(6, j).Value = "Труба с футляром" Then Me.DataGridView1.Rows(j).Visible = False
                    End If

                    ' Index 1 keeps rows whose number lies between TextBox1 and TextBox2
                    ' inclusive. Pipe rows take the number from column 19, and all other rows take
                    ' it from column 3.
                    If Me.ComboBox3.SelectedIndex = 1 Then
                        If Me.DataGridView1(6, j).Value = "Трубный блок" Or Me.DataGridView1(6, j).Value = "Труба под дорогой" Or Me.DataGridView1(6, j).Value = "Труба с футляром" Then
                            Try
                                If Me.TextBox1.Text <> "" Then
                                    Dim k = CType(Me.DataGridView1(19, j).Value, String)
                                    Dim matches = System.Text.RegularExpressions.Regex.Matches(k, "[0-9]+(\[0-9]+)?")
                                    Dim array As String() = ( _
                                        From M As System.Text.RegularExpressions.Match In matches _
                                        Select M.Groups(0).Value).ToArray()

                                    ' Example: From 10, To 50, cell "35" passes both tests. A cell
                                    ' of "60" fails the To test on the next check.
                                    If CType(Me.TextBox1.Text, Integer) > CType(array(0), Integer) Then
                                        Me.DataGridView1.Rows(j).Visible = False
                                    End If
                                End If
                                If Me.TextBox2.Text <> "" Then
                                    Dim k = CType(Me.DataGridView1(19, j).Value, String)
                                    Dim matches = System.Text.RegularExpressions.Regex.Matches(k, "[0-9]+(\[0-9]+)?")
                                    Dim array As String() = ( _
                                        From M As System.Text.RegularExpressions.Match In matches _
                                        Select M.Groups(0).Value).ToArray()

                                    If CType(Me.TextBox2.Text, Integer) < CType(array(0), Integer) Then
                                        Me.DataGridView1.Rows(j).Visible = False
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                        Else
                            Try

                                If Me.TextBox1.Text <> "" Then
                                    Dim k = CType(Me.DataGridView1(3, j).Value, String)
                                    Dim matches = System.Text.RegularExpressions.Regex.Matches(k, "[0-9]+(\[0-9]+)?")
                                    Dim array As String() = ( _
                                        From M As System.Text.RegularExpressions.Match In matches _
                                        Select M.Groups(0).Value).ToArray()

                                    If CType(Me.TextBox1.Text, Integer) > CType(array(0), Integer) Then
                                        Me.DataGridView1.Rows(j).Visible = False
                                    End If
                                End If
                                If Me.TextBox2.Text <> "" Then
                                    Dim k = CType(Me.DataGridView1(3, j).Value, String)
                                    Dim matches = System.Text.RegularExpressions.Regex.Matches(k, "[0-9]+(\[0-9]+)?")
                                    Dim array As String() = ( _
                                        From M As System.Text.RegularExpressions.Match In matches _
                                        Select M.Groups(0).Value).ToArray()

                                    If CType(Me.TextBox2.Text, Integer) < CType(array(0), Integer) Then
                                        Me.DataGridView1.Rows(j).Visible = False
                                    End If
                                End If

                            Catch ex As Exception

                            End Try
                        End If
                    End If

                    ' Index 2 keeps rows by position: rows above the From row and rows below the
                    ' To row are hidden. With rownum 3 and rownum2 8, only rows 3 to 8 remain.
                    If Me.ComboBox3.SelectedIndex = 2 Then
                        Try
                            If Me.TextBox1.Text <> "" Then
                                If rownum > j Then
                                    Me.DataGridView1.Rows(j).Visible = False
                                End If
                            End If
                            If Me.TextBox2.Text <> "" Then
                                If rownum2 < j Then
                                    Me.DataGridView1.Rows(j).Visible = False
                                End If
                            End If

                        Catch ex As Exception

                        End Try
                    End If

                Next

                ' The grid is shown again only if every step above succeeds.
                Me.DataGridView1.Visible = True
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
