' Keeps the cable form's numeric boxes in comma-decimal form and refills trench-related fields
' whenever the cable name, the section or the two mutually exclusive checkboxes change. The shared
' string MASSIVPAM holds records separated by "#". Each record is split by "^" into a name matched
' against TextBox1T, a "*" list of six-entry groups keyed by the ComboBox5 text, and a "*" flag
' table of wires. Group entries are keys matched against column 1 of the Траншея table together
' with a type in column 2. Column 5 of the found row is split by "^" to fill TextBox100,
' TextBox34, TextBox33, TextBox35 and TextBox38. Editing TextBox1T repopulates ComboBox5 and
' selects its first item, which raises ComboBox5's handler to do the full lookup.
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces every period with a comma so the value uses a comma decimal separator. Assigning
    ''' Text raises TextChanged again, but that nested call finds no period and stops. Assigning
    ''' Text also moves the caret, so the caret is saved first and restored. Each period becomes one
    ''' comma, so the length is unchanged and the saved position still points to the same place.
    ''' </summary>
    Private Sub TextBox5G_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox5G.TextChanged
        Try
            Dim SS1 As Integer
            SS1 = TextBox5G.SelectionStart
            If TextBox5G.Text.Contains(".") Then
                TextBox5G.Text = TextBox5G.Text.Replace(".", ",")
                TextBox5G.SelectionStart = SS1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Marks any typed character other than a digit, comma, period or Backspace as handled, so it
    ''' never reaches the box. Periods are let through here and turned into commas by the matching
    ''' TextChanged handler.
    ''' </summary>
    Private Sub TextBox6G_KeyPress(ByVal sender As System.Object, ByVal e As KeyPressEventArgs) Handles TextBox6G.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If Not e.KeyChar = ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma conversion with caret restore as the TextBox5G handler.
    ''' </summary>
    Private Sub TextBox6G_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox6G.TextChanged
        Try
            Dim SS1 As Integer
            SS1 = TextBox6G.SelectionStart
            If TextBox6G.Text.Contains(".") Then
                TextBox6G.Text = TextBox6G.Text.Replace(".", ",")
                TextBox6G.SelectionStart = SS1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as TextBox6G.
    ''' </summary>
    Private Sub TextBox7G_KeyPress(ByVal sender As System.Object, ByVal e As KeyPressEventArgs) Handles TextBox7G.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If Not e.KeyChar = ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma conversion with caret restore as the TextBox5G handler.
    ''' </summary>
    Private Sub TextBox7G_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox7G.TextChanged
        Try
            Dim SS1 As Integer
            SS1 = TextBox7G.SelectionStart
            If TextBox7G.Text.Contains(".") Then
                TextBox7G.Text = TextBox7G.Text.Replace(".", ",")
                TextBox7G.SelectionStart = SS1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as TextBox6G.
    ''' </summary>
    Private Sub TextBox8G_KeyPress(ByVal sender As System.Object, ByVal e As KeyPressEventArgs) Handles TextBox8G.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If Not e.KeyChar = ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma conversion with caret restore as the TextBox5G handler.
    ''' </summary>
    Private Sub TextBox8G_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox8G.TextChanged
        Try
            Dim SS1 As Integer
            SS1 = TextBox8G.SelectionStart
            If TextBox8G.Text.Contains(".") Then
                TextBox8G.Text = TextBox8G.Text.Replace(".", ",")
                TextBox8G.SelectionStart = SS1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches between sheath mode and plain mode. It then recomputes TextBox100, TextBox34 and
    ''' TextBox33 from MASSIVPAM and the Траншея table for the current cable name and section.
    ''' </summary>
    Private Sub CheckBox17_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox17.CheckedChanged
        Try
            If CheckBox17.Checked Then
                ' When checked, TextBox32 takes KofTTR, the diameter box is shown and CheckBox18
                ' is cleared, so at most one of the two boxes stays checked. If CheckBox18 was
                ' checked, clearing it raises its own handler, which runs a lookup before this one
                ' continues.
                TextBox32.Text = KofTTR
                CheckBox17.Text = "Добавить футляр в мм, d ="
                TextBox33.Visible = True
                CheckBox18.Checked = False
            Else
                TextBox32.Text = KofTR
                CheckBox17.Text = "Добавить футляр;"
                TextBox33.Visible = False
            End If
        Catch ex As Exception

        End Try
        ' Any exception here is swallowed, leaving the boxes as far as they had been filled.
        ' Examples are a record with no "^" field 1, or a Траншея value with too few "^" parts.
        Try
            ' Clearing first means a missing match leaves the boxes empty instead of showing
            ' values from the previous selection.
            TextBox100.Text = ""
            TextBox34.Text = ""
            TextBox33.Text = ""
            If MASSIVPAM <> "" Then
                ' Records are separated by "#". Field 0 of each "^"-split record is the cable name
                ' compared with TextBox1T.
                Dim MASS1() As String = MASSIVPAM.Split("#")
                For I As Integer = 0 To MASS1.Length - 1
                    Dim MASS11() As String = MASS1(I).Split("^")
                    If MASS11(0) = TextBox1T.Text Then
                        Dim MASS2() As String = MASS11(1).Split("*")
                        ' Field 1 is a "*" list read in groups of six per section. Entry 0 is the
                        ' section name matched against ComboBox5, entry 1 the open-trench key,
                        ' entry 2 the key used when neither box is checked, entry 3 the sheath key
                        ' and entry 4 the road key. For example, 12 entries give 12 / 6 = 2
                        ' groups, J = 0 and 1, with names at indexes 0 and 6.
                        For J = 0 To (MASS2.Length / 6) - 1
                            If MASS2(J * 6) = ComboBox5.Text Then
                                ' Road mode takes the first Траншея row whose column 1 equals the
                                ' road key and whose column 2 is "Дорога", then shows parts 0 and
                                ' 1 of its "^"-split column 5. An empty key skips the search.
                                If CheckBox18.Checked Then
                                    Dim J1 As String = MASS2(J * 6 + 4)
                                    If J1 <> "" Then
                                        For k = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                                            If Database1DataSet1.Траншея.Rows(k)(1) = J1 And Database1DataSet1.Траншея.Rows(k)(2) = "Дорога" Then
                                                Dim MASS As String() = Database1DataSet1.Траншея.Rows(k)(5).ToString.Split("^")
                                                TextBox100.Text = MASS(0)
                                                TextBox34.Text = MASS(1)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                ' Sheath mode uses entry 3 and rows typed "Коммуникация". It also
                                ' fills the diameter box TextBox33 from part 3 of column 5.
                                If CheckBox17.Checked Then
                                    Dim J1 As String = MASS2(J * 6 + 3)
                                    If J1 <> "" Then
                                        For k = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                                            If Database1DataSet1.Траншея.Rows(k)(1) = J1 And Database1DataSet1.Траншея.Rows(k)(2) = "Коммуникация" Then
                                                Dim MASS As String() = Database1DataSet1.Траншея.Rows(k)(5).ToString.Split("^")
                                                TextBox100.Text = MASS(0)
                                                TextBox34.Text = MASS(1)
                                                TextBox33.Text = MASS(3)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                ' With neither box checked, entry 2 is looked up among
                                ' "Коммуникация" rows. The two checkbox handlers keep the boxes
                                ' mutually exclusive, so only one of the three blocks fills the
                                ' fields.
                                If CheckBox18.Checked = False And CheckBox17.Checked = False Then
                                    Dim J1 As String = MASS2(J * 6 + 2)
                                    If J1 <> "" Then
                                        For k = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                                            If Database1DataSet1.Траншея.Rows(k)(1) = J1 And Database1DataSet1.Траншея.Rows(k)(2) = "Коммуникация" Then
                                                Dim MASS As String() = Database1DataSet1.Траншея.Rows(k)(5).ToString.Split("^")
                                                TextBox100.Text = MASS(0)
                                                TextBox34.Text = MASS(1)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                ' Only the first group with the selected section name is used. The
                                ' record loop itself goes on, so a later record with the same
                                ' cable name can overwrite the fields.
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Road-mode counterpart of CheckBox17_CheckedChanged. Checking it clears CheckBox17, whose
    ''' handler runs its Else branch (hides TextBox33, restores KofTR) and does a lookup. The lookup
    ''' then runs here again with the final box states.
    ''' </summary>
    Private Sub CheckBox18_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox18.CheckedChanged
        Try
            If CheckBox18.Checked Then CheckBox17.Checked = False
        Catch ex As Exception

        End Try
        ' Identical to the lookup in CheckBox17_CheckedChanged and ComboBox5_SelectedIndexChanged.
        ' A change to the six-entry group layout has to be made in all three places.
        Try
            TextBox100.Text = ""
            TextBox34.Text = ""
            TextBox33.Text = ""
            If MASSIVPAM <> "" Then
                Dim MASS1() As String = MASSIVPAM.Split("#")
                For I As Integer = 0 To MASS1.Length - 1
                    Dim MASS11() As String = MASS1(I).Split("^")
                    If MASS11(0) = TextBox1T.Text Then
                        Dim MASS2() As String = MASS11(1).Split("*")
                        For J = 0 To (MASS2.Length / 6) - 1
                            If MASS2(J * 6) = ComboBox5.Text Then
                                If CheckBox18.Checked Then
                                    Dim J1 As String = MASS2(J * 6 + 4)
                                    If J1 <> "" Then
                                        For k = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                                            If Database1DataSet1.Траншея.Rows(k)(1) = J1 And Database1DataSet1.Траншея.Rows(k)(2) = "Дорога" Then
                                                Dim MASS As String() = Database1DataSet1.Траншея.Rows(k)(5).ToString.Split("^")
                                                TextBox100.Text = MASS(0)
                                                TextBox34.Text = MASS(1)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                If CheckBox17.Checked Then
                                    Dim J1 As String = MASS2(J * 6 + 3)
                                    If J1 <> "" Then
                                        For k = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                                            If Database1DataSet1.Траншея.Rows(k)(1) = J1 And Database1DataSet1.Траншея.Rows(k)(2) = "Коммуникация" Then
                                                Dim MASS As String() = Database1DataSet1.Траншея.Rows(k)(5).ToString.Split("^")
                                                TextBox100.Text = MASS(0)
                                                TextBox34.Text = MASS(1)
                                                TextBox33.Text = MASS(3)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                If CheckBox18.Checked = False And CheckBox17.Checked = False Then
                                    Dim J1 As String = MASS2(J * 6 + 2)
                                    If J1 <> "" Then
                                        For k = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                                            If Database1DataSet1.Траншея.Rows(k)(1) = J1 And Database1DataSet1.Траншея.Rows(k)(2) = "Коммуникация" Then
                                                Dim MASS As String() = Database1DataSet1.Траншея.Rows(k)(5).ToString.Split("^")
                                                TextBox100.Text = MASS(0)
                                                TextBox34.Text = MASS(1)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the layout for the number of lines. Index 2 shows both distance boxes in a 145-pixel
    ''' group. Index 1 shows only TextBox35 in a 95-pixel group, labelled as the distance between
    ''' the outer lines. Index 0 hides both and shrinks the group to 50. Any other index, including
    ''' -1, leaves the layout unchanged.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            If ComboBox2.SelectedIndex = 2 Then
                GroupBox4.Size = New System.Drawing.Size(254, 145)
                Label48.Text = "Расстояние между 1 и 2-ой линией, мм.:"
                Label48.Visible = True
                TextBox35.Visible = True
                Label56.Visible = True
                TextBox38.Visible = True
            End If
            If ComboBox2.SelectedIndex = 1 Then
                GroupBox4.Size = New System.Drawing.Size(254, 95)
                Label48.Text = "Расстояние между крайними линиями, мм.:"
                TextBox35.Visible = True
                TextBox38.Visible = False
                Label48.Visible = True
                Label56.Visible = False
            End If
            If ComboBox2.SelectedIndex = 0 Then
                GroupBox4.Size = New System.Drawing.Size(254, 50)
                TextBox38.Visible = False
                Label56.Visible = False
                TextBox35.Visible = False
                Label48.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Strips characters that may not appear in a cable name, then rebuilds the section list from
    ''' MASSIVPAM.
    ''' </summary>
    Private Sub TextBox1T_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1T.TextChanged
        Try
            ' The banned set includes "#", "^" and "*", the separators MASSIVPAM is split on. A
            ' name containing them could never equal field 0 of a record.
            If TextBox1T.Text.Contains("^") Or _
               TextBox1T.Text.Contains("""") Or _
               TextBox1T.Text.Contains("^") Or _
               TextBox1T.Text.Contains("{") Or _
               TextBox1T.Text.Contains("}") Or _
                TextBox1T.Text.Contains(",") Or _
                TextBox1T.Text.Contains("<") Or _
                TextBox1T.Text.Contains(">") Or _
                TextBox1T.Text.Contains("/") Or _
                TextBox1T.Text.Contains("\") Or _
                TextBox1T.Text.Contains(":") Or _
                TextBox1T.Text.Contains(";") Or _
                TextBox1T.Text.Contains("?") Or _
                TextBox1T.Text.Contains("|") Or _
                TextBox1T.Text.Contains("*") Or _
                TextBox1T.Text.Contains("=") Or _
                TextBox1T.Text.Contains("`") Or _
                TextBox1T.Text.Contains("#") Then
                ' The caret is read after the bad character was inserted. The cleaned text is
                ' shorter, so the saved position can lie past its end, and then the caret lands at
                ' the end. For example, "ab#" has caret 3 and becomes "ab" with the caret after b.
                Dim CC As Integer = TextBox1T.SelectionStart
                MsgBox("Не допускается употребление следующих символов: # "" , < > / \ : ; ? | * = ` ^ { }", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                ' Assigning the cleaned text raises this handler again. That nested call finds
                ' nothing to remove and runs the rebuild below, and the outer call then runs the
                ' rebuild a second time.
                TextBox1T.Text = TextBox1T.Text.Replace("^", "").Replace(",", "").Replace("<", "").Replace(">", "").Replace("/", "").Replace("\", "").Replace("""", "").Replace(":", "").Replace(";", "").Replace("?", "").Replace("*", "").Replace("|", "").Replace("=", "").Replace("`", "").Replace("#", "").Replace("^", "").Replace("{", "").Replace("}", "")
                TextBox1T.SelectionStart = CC
                TextBox1T.Focus()
            End If
        Catch ex As Exception

        End Try
        Try
            ' Resets the section list and the wire grid before refilling them from every record
            ' whose name matches.
            ComboBox5.Items.Clear()
            DataGridView5.Rows.Clear()
            TextBox100.Text = ""
            TextBox34.Text = ""
            If MASSIVPAM <> "" Then
                Dim MASS1() As String = MASSIVPAM.Split("#")
                For I As Integer = 0 To MASS1.Length - 1
                    Dim MASS11() As String = MASS1(I).Split("^")
                    If MASS11(0) = TextBox1T.Text Then
                        Dim MASS2() As String = MASS11(1).Split("*")
                        For J = 0 To (MASS2.Length / 6) - 1
                            ' Adds entry 0 of each six-entry group, which is the section name.
                            ComboBox5.Items.Add(MASS2(J * 6))
                        Next
                        ' Selecting the first item raises ComboBox5_SelectedIndexChanged, which
                        ' fills the trench and wire fields. If no group was added, this throws on
                        ' the empty list, and the outer Catch skips the remaining steps, including
                        ' the TextBox1 copy.
                        ComboBox5.SelectedIndex = 0
                    End If
                Next
            End If
            Try
                ' Copies the cleaned name to TextBox1, assigning only when the texts differ so
                ' that no needless change event is raised there.
                If TextBox1.Text <> TextBox1T.Text Then
                    TextBox1.Text = TextBox1T.Text
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refills the trench fields, the line layout and the wire grid for the selected section of the
    ''' current cable name, then mirrors the section into ComboBox4.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        Try
            TextBox100.Text = ""
            TextBox34.Text = ""
            TextBox33.Text = ""
            If MASSIVPAM <> "" Then
                ' Setting RowCount to 0 empties the wire grid, so rows from the previous section
                ' do not remain.
                DataGridView5.RowCount = 0
                Dim MASS1() As String = MASSIVPAM.Split("#")
                For I As Integer = 0 To MASS1.Length - 1
                    Dim MASS11() As String = MASS1(I).Split("^")
                    If MASS11(0) = TextBox1T.Text Then
                        Dim MASS2() As String = MASS11(1).Split("*")
                        For J = 0 To (MASS2.Length / 6) - 1
                            If MASS2(J * 6) = ComboBox5.Text Then
                                ' The open-trench part runs in its own Try, so a missing key or a
                                ' bad number here does not stop the cable lookup below.
                                Try
                                    Dim J1 As String = MASS2(J * 6 + 1)
                                    If J1 <> "" Then
                                        For k = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                                            ' Entry 1 of the group is matched against Траншея rows
                                            ' typed "Открытая траншея". Their column 5 is split by
                                            ' "^" into flags and distances.
                                            If Database1DataSet1.Траншея.Rows(k)(1) = J1 And Database1DataSet1.Траншея.Rows(k)(2) = "Открытая траншея" Then
                                                Dim MASS As String() = Database1DataSet1.Траншея.Rows(k)(5).ToString.Split("^")
                                                TextBox35.Text = ""
                                                TextBox38.Text = ""

                                                ' Parts 0 and 2 are "1"/"0" flags. Both set selects
                                                ' index 2, exactly one selects index 1, and neither
                                                ' selects index 0. In the next line And binds
                                                ' tighter than Or, so it reads as (1 and 0) or (0
                                                ' and 1). Setting the index raises ComboBox2's
                                                ' handler, which resizes GroupBox4.
                                                If MASS(0) = "1" And MASS(2) = "1" Then ComboBox2.SelectedIndex = 2
                                                If MASS(0) = "1" And MASS(2) = "0" Or MASS(0) = "0" And MASS(2) = "1" Then ComboBox2.SelectedIndex = 1
                                                If MASS(0) = "0" And MASS(2) = "0" Then ComboBox2.SelectedIndex = 0

                                                ' Parts 6 and 7 are converted with the current
                                                ' culture and multiplied by 1000, and TextBox38
                                                ' holds their sum. For example, parts 0.5 and 0.25
                                                ' give 500 in TextBox35 and 750 in TextBox38. A
                                                ' failed conversion can leave a box blank from the
                                                ' clearing above.
                                                TextBox35.Text = CType(MASS(6), Double) * 1000
                                                TextBox38.Text = CType(MASS(7), Double) * 1000 + CType(MASS(6), Double) * 1000
                                                Exit For
                                            End If
                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                                ' The same three-way lookup as in the checkbox handlers, chosen by
                                ' CheckBox18 and CheckBox17.
                                If CheckBox18.Checked Then
                                    Dim J1 As String = MASS2(J * 6 + 4)
                                    If J1 <> "" Then
                                        For k = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                                            If Database1DataSet1.Траншея.Rows(k)(1) = J1 And Database1DataSet1.Траншея.Rows(k)(2) = "Дорога" Then
                                                Dim MASS As String() = Database1DataSet1.Траншея.Rows(k)(5).ToString.Split("^")
                                                TextBox100.Text = MASS(0)
                                                TextBox34.Text = MASS(1)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                If CheckBox17.Checked Then
                                    Dim J1 As String = MASS2(J * 6 + 3)
                                    If J1 <> "" Then
                                        For k = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                                            If Database1DataSet1.Траншея.Rows(k)(1) = J1 And Database1DataSet1.Траншея.Rows(k)(2) = "Коммуникация" Then
                                                Dim MASS As String() = Database1DataSet1.Траншея.Rows(k)(5).ToString.Split("^")
                                                TextBox100.Text = MASS(0)
                                                TextBox34.Text = MASS(1)
                                                TextBox33.Text = MASS(3)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                If CheckBox18.Checked = False And CheckBox17.Checked = False Then
                                    Dim J1 As String = MASS2(J * 6 + 2)
                                    If J1 <> "" Then
                                        For k = 0 To Database1DataSet1.Траншея.Rows.Count - 1
                                            If Database1DataSet1.Траншея.Rows(k)(1) = J1 And Database1DataSet1.Траншея.Rows(k)(2) = "Коммуникация" Then
                                                Dim MASS As String() = Database1DataSet1.Траншея.Rows(k)(5).ToString.Split("^")
                                                TextBox100.Text = MASS(0)
                                                TextBox34.Text = MASS(1)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                Exit For
                            End If
                        Next


                        ' Field 2 of the record is a "*" table of wires. Each row is a wire name
                        ' followed by one "1"/"0" flag per ComboBox5 item, so a row holds
                        ' Items.Count + 1 entries.
                        Try
                            If MASS11(2) <> "" Then
                                Dim MASS3() As String = MASS11(2).Split("*")
                                ' The row count is the table length divided by the row width. With
                                ' three sections K4 is 4, and "W1*1*0*1*W2*0*1*0" gives 2 rows.
                                ' With index 0 selected, W1's flag at index 1 is "1", so W1 is
                                ' added, while W2's flag at index 5 is "0".
                                Dim MASS4 As Integer = CType(MASS3.Length / CType(ComboBox5.Items.Count + 1, Double), Integer)
                                Dim K4 As Integer = ComboBox5.Items.Count + 1
                                For K1 = 0 To MASS4 - 1 'разбиение на единичные провода
                                    For K2 = 0 To ComboBox5.Items.Count - 1
                                        ' Only the flag column of the selected section is tested,
                                        ' since the loop over K2 acts only when K2 equals
                                        ' SelectedIndex.
                                        If ComboBox5.SelectedIndex = K2 Then
                                            If MASS3(K1 * K4 + 1 + K2) = "1" Then
                                                DataGridView5.Rows.Add()
                                                ' The wire name goes into grid column 1 of the new
                                                ' last row.
                                                DataGridView5.Item(1, DataGridView5.RowCount - 1).Value = MASS3(K1 * K4)
                                            End If
                                        End If
                                    Next
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next
                ' Clears the current cell and the selection so that no wire row appears selected
                ' after the refill.
                DataGridView5.CurrentCell = Nothing
                DataGridView5.ClearSelection()
                Try
                    ' Mirrors the selected section into ComboBox4, assigning only when the texts
                    ' differ.
                    If ComboBox4.Text <> ComboBox5.Text Then
                        ComboBox4.Text = ComboBox5.Text
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same digit, comma, period and Backspace filter as the other numeric boxes.
    ''' </summary>
    Private Sub TextBox34_KeyPress(ByVal sender As System.Object, ByVal e As KeyPressEventArgs) Handles TextBox34.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If Not e.KeyChar = ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma conversion. It also fires when the lookups assign TextBox34 from
    ''' Траншея data, so a period in the stored value is converted too.
    ''' </summary>
    Private Sub TextBox34_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox34.TextChanged
        Try
            Dim SS1 As Integer
            SS1 = TextBox34.SelectionStart
            If TextBox34.Text.Contains(".") Then
                TextBox34.Text = TextBox34.Text.Replace(".", ",")
                TextBox34.SelectionStart = SS1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same digit, comma, period and Backspace filter as the other numeric boxes.
    ''' </summary>
    Private Sub TextBox33_KeyPress(ByVal sender As System.Object, ByVal e As KeyPressEventArgs) Handles TextBox33.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If Not e.KeyChar = ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma conversion. It also fires when the sheath lookup fills TextBox33 from
    ''' part 3 of the Траншея value.
    ''' </summary>
    Private Sub TextBox33_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox33.TextChanged
        Try
            Dim SS1 As Integer
            SS1 = TextBox33.SelectionStart
            If TextBox33.Text.Contains(".") Then
                TextBox33.Text = TextBox33.Text.Replace(".", ",")
                TextBox33.SelectionStart = SS1
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
