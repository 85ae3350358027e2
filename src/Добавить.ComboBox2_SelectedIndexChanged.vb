' When the selection in ComboBox2 changes, the handler stores that text in База_данных.ZAVOD and
' rebuilds ComboBox3's item list and autocomplete source from rows of the grids on the
' Первоначальная_База form. The value of dobavit picks the grids to read: DataGridView5 alone,
' DataGridView2 and DataGridView4 together, DataGridView2 alone, or DataGridView4 alone.
' ComboBox1's text is matched against one column of each row and ComboBox2's text against another,
' with "!Все" and "!Производитель отсутствует" handled as special choices. After the list is
' built, ComboBox3 is enabled and several other fields on this form are emptied. Every exception
' is caught and dropped, so a failure leaves the list only partly filled, with no message.
Partial Public Class Добавить
    Inherits Form

    ''' <summary>
    ''' Runs each time ComboBox2's SelectedIndex changes, whether the user picks an item or code
    ''' sets the index, so every such change rebuilds ComboBox3 from scratch.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' The outer Try drops any exception the inner blocks do not catch, including one from the
        ' ZAVOD assignment, and the handler then returns with the form in whatever state it had
        ' reached.
        Try
            База_данных.ZAVOD = ComboBox2.Text
            ' Values 2, 20, 130 and 500 take this branch, which reads either DataGridView5 or
            ' DataGridView2 and DataGridView4 together. Because VB's Or does not short-circuit,
            ' all four comparisons run, but the result depends only on dobavit.
            If dobavit = 2 Or dobavit = 20 Or dobavit = 130 Or dobavit = 500 Then
                ' Both collections are cleared first so the list shows only rows that match the
                ' current selections. Below, each Add to Items is paired with an Add to
                ' AutoCompleteCustomSource under the same Items.Contains guard, which keeps the
                ' two collections holding the same strings.
                ComboBox3.Items.Clear()
                ComboBox3.AutoCompleteCustomSource.Clear()
                ' Only this exact ComboBox1 text selects DataGridView5. Any other text, including
                ' "!Все", goes to the Else branch, which reads DataGridView2 and DataGridView4
                ' instead.
                If ComboBox1.Text = "Кабельно-проводниковая продукция" Then
                    ' If an exception is raised partway through the loop, the loop stops, the
                    ' items already added stay in ComboBox3, and the reset steps after the outer
                    ' End If still run, because they sit outside this Try.
                    Try
                        ' The loop visits each row index from 0 to Rows.Count - 1. With zero rows
                        ' it does not run and ComboBox3 stays empty. If the grid shows a new-row
                        ' placeholder, Rows.Count includes it and its cells are read like any
                        ' other row.
                        For i = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1 Step +1
                            ' Three separate If tests on ComboBox2's text follow. They cover
                            ' "!Все", "!Производитель отсутствует" and any other text, so exactly
                            ' one of them applies to a given text.
                            If ComboBox2.Text = "!Все" Then
                                ' Each entry joins columns 1, 2 and 7 with single spaces. For
                                ' example, "A", "B" and "X" give "A B X". Contains compares the
                                ' whole string, so rows that agree in these three columns but
                                ' differ elsewhere produce a single entry.
                                If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView5.Item(1, i).Value + " " + Первоначальная_База.DataGridView5.Item(2, i).Value + " " + Первоначальная_База.DataGridView5.Item(7, i).Value) Then
                                    ComboBox3.Items.Add(Первоначальная_База.DataGridView5.Item(1, i).Value + " " + Первоначальная_База.DataGridView5.Item(2, i).Value + " " + Первоначальная_База.DataGridView5.Item(7, i).Value)
                                    ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView5.Item(1, i).Value + " " + Первоначальная_База.DataGridView5.Item(2, i).Value + " " + Первоначальная_База.DataGridView5.Item(7, i).Value)
                                End If
                            End If

                            ' Keeps only rows whose column 7 is empty. In VB's late-bound
                            ' comparison, an empty string and Nothing compare equal, so each of
                            ' the two tests accepts both forms of an empty cell.
                            If ComboBox2.Text = "!Производитель отсутствует" Then
                                If Первоначальная_База.DataGridView5.Item(7, i).Value = "" Or Первоначальная_База.DataGridView5.Item(7, i).Value = Nothing Then
                                    ' For these rows the joined text ends in a space. Column 1
                                    ' "A", column 2 "B" and an empty column 7 give "A B ", and
                                    ' that trailing space is part of the item text.
                                    If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView5.Item(1, i).Value + " " + Первоначальная_База.DataGridView5.Item(2, i).Value + " " + Первоначальная_База.DataGridView5.Item(7, i).Value) Then
                                        ComboBox3.Items.Add(Первоначальная_База.DataGridView5.Item(1, i).Value + " " + Первоначальная_База.DataGridView5.Item(2, i).Value + " " + Первоначальная_База.DataGridView5.Item(7, i).Value)
                                        ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView5.Item(1, i).Value + " " + Первоначальная_База.DataGridView5.Item(2, i).Value + " " + Первоначальная_База.DataGridView5.Item(7, i).Value)
                                    End If
                                End If

                            End If

                            ' Any text other than the two special values is matched exactly
                            ' against column 7. This includes an empty ComboBox2 text, which
                            ' equals empty cells and so selects the same rows as "!Производитель
                            ' отсутствует".
                            If ComboBox2.Text <> "!Все" And ComboBox2.Text <> "!Производитель отсутствует" Then
                                ' This is a late-bound comparison of the text with the cell value,
                                ' so a row is added only when column 7 holds exactly the selected
                                ' text.
                                If ComboBox2.Text = Первоначальная_База.DataGridView5.Item(7, i).Value Then

                                    If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView5.Item(1, i).Value + " " + Первоначальная_База.DataGridView5.Item(2, i).Value + " " + Первоначальная_База.DataGridView5.Item(7, i).Value) Then
                                        ComboBox3.Items.Add(Первоначальная_База.DataGridView5.Item(1, i).Value + " " + Первоначальная_База.DataGridView5.Item(2, i).Value + " " + Первоначальная_База.DataGridView5.Item(7, i).Value)
                                        ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView5.Item(1, i).Value + " " + Первоначальная_База.DataGridView5.Item(2, i).Value + " " + Первоначальная_База.DataGridView5.Item(7, i).Value)

                                    End If
                                End If
                            End If

                        Next
                    Catch ex As Exception

                    End Try

                Else
                    ' This Try stops a failing loop in the same way as the one above: items
                    ' already added stay, and the resets after the branch still run.
                    Try
                        ' "!Все" in ComboBox1 turns off the first filter, so rows from both grids
                        ' are selected by ComboBox2's text alone.
                        If ComboBox1.Text = "!Все" Then
                            If ComboBox2.Text = "!Все" Then
                                ' DataGridView2 rows produce column 1 plus column DISTANCE, and
                                ' DataGridView4 rows produce column 1 plus column 11. Both go into
                                ' one list, so if DataGridView2 has "K" with "X" in column
                                ' DISTANCE and DataGridView4 has "K" with "X" in column 11, both
                                ' give "K X", which is listed once.
                                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                                    If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value) Then
                                        ComboBox3.Items.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                        ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                    End If
                                Next
                                ' The DataGridView4 loop runs after the DataGridView2 loop, so its
                                ' entries are added after those from DataGridView2. A string that
                                ' DataGridView2 already produced is skipped here by the Contains
                                ' check.
                                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 Step +1
                                    If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value) Then
                                        ComboBox3.Items.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                        ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                    End If
                                Next
                            End If
                            ' Each grid is tested for emptiness in its own column: DISTANCE for
                            ' DataGridView2 and 11 for DataGridView4. The empty-string and Nothing
                            ' tests treat blank and missing cells the same way.
                            If ComboBox2.Text = "!Производитель отсутствует" Then
                                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                                    If Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value = "" Or Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value = Nothing Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                        End If
                                    End If
                                Next

                                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 Step +1
                                    ' Rows that pass this test give "K " for a column 1 value of
                                    ' "K", with a trailing space. The entry is the same whether
                                    ' column 11 held an empty string or Nothing.
                                    If Первоначальная_База.DataGridView4.Item(11, i).Value = "" Or Первоначальная_База.DataGridView4.Item(11, i).Value = Nothing Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                        End If
                                    End If
                                Next
                            End If
                            ' Any other ComboBox2 text is matched exactly. DataGridView2 is
                            ' checked in column DISTANCE and DataGridView4 in column 11, so a
                            ' value in either grid's column can supply entries.
                            If ComboBox2.Text <> "!Все" And ComboBox2.Text <> "!Производитель отсутствует" Then
                                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                                    If ComboBox2.Text = Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                        End If
                                    End If
                                Next

                                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 Step +1
                                    If ComboBox2.Text = Первоначальная_База.DataGridView4.Item(11, i).Value Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                        End If
                                    End If
                                Next
                            End If
                        Else
                            ' Here ComboBox1 names a specific value. DataGridView2 is filtered on
                            ' column 6, but DataGridView4 is filtered on column DISTANCE. The same
                            ' index DISTANCE is therefore ComboBox2's column in DataGridView2 and
                            ' ComboBox1's column in DataGridView4.
                            If ComboBox2.Text = "!Все" Then
                                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                                    If ComboBox1.Text = Первоначальная_База.DataGridView2.Item(6, i).Value Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                        End If
                                    End If
                                Next

                                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 Step +1
                                    ' ComboBox1 is compared with column DISTANCE of DataGridView4,
                                    ' not column 6. Changing either grid's column layout means
                                    ' changing these indices separately.
                                    If ComboBox1.Text = Первоначальная_База.DataGridView4.Item(DISTANCE, i).Value Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                        End If
                                    End If
                                Next

                            End If
                            If ComboBox2.Text = "!Производитель отсутствует" Then
                                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                                    ' The row must match ComboBox1 in column 6 and have an empty
                                    ' column DISTANCE. VB's And and Or evaluate every operand, so
                                    ' all three comparisons run for each row, but only a row that
                                    ' passes both parts is added.
                                    If ComboBox1.Text = Первоначальная_База.DataGridView2.Item(6, i).Value And (Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value = "" Or Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value = Nothing) Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                        End If
                                    End If
                                Next

                                ' Nested Ifs give the same result as a single And: a DataGridView4
                                ' row needs ComboBox1 in column DISTANCE and an empty column 11.
                                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 Step +1
                                    If ComboBox1.Text = Первоначальная_База.DataGridView4.Item(DISTANCE, i).Value Then
                                        If (Первоначальная_База.DataGridView4.Item(11, i).Value = "" Or Первоначальная_База.DataGridView4.Item(11, i).Value = Nothing) Then
                                            If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value) Then
                                                ComboBox3.Items.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                                ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                            End If
                                        End If
                                    End If
                                Next

                            End If
                            If ComboBox2.Text <> "!Все" And ComboBox2.Text <> "!Производитель отсутствует" Then
                                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                                    ' Both filters must hold. With ComboBox1 "P" and ComboBox2
                                    ' "X", a DataGridView2 row is added only if column 6 is "P"
                                    ' and column DISTANCE is "X".
                                    If ComboBox1.Text = Первоначальная_База.DataGridView2.Item(6, i).Value And ComboBox2.Text = Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                        End If
                                    End If
                                Next

                                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 Step +1
                                    ' For DataGridView4 the same two filters use column DISTANCE
                                    ' for ComboBox1 and column 11 for ComboBox2.
                                    If ComboBox1.Text = Первоначальная_База.DataGridView4.Item(DISTANCE, i).Value Then
                                        If ComboBox2.Text = Первоначальная_База.DataGridView4.Item(11, i).Value Then
                                            If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value) Then
                                                ComboBox3.Items.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                                ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                            End If
                                        End If
                                    End If
                                Next

                            End If

                        End If

                    Catch ex As Exception

                    End Try

                End If
                ' These steps run after the list is built, even if a loop above failed. Setting
                ' Text to empty removes text left from the previous choice, which may not be in
                ' the new list.
                ComboBox3.Enabled = True
                ComboBox3.Text = ""
                ' TextBox4, ComboBox6 and TextBox5 are emptied on every ComboBox2 change in this
                ' branch, whether or not the new list still contains the earlier ComboBox3 value.
                TextBox4.Text = ""
                ComboBox6.Text = ""
                ' Clearing the button image has its own Try, so an exception there does not stop
                ' TextBox5 from being emptied.
                Try
                    Button1.BackgroundImage = Nothing
                Catch

                End Try
                TextBox5.Text = ""
            Else
                ' Unlike the first branch, this Try covers both the list building and the resets.
                ' An exception in a loop here skips enabling ComboBox3 and emptying the fields,
                ' leaving them as they were.
                Try
                    ' The list is cleared for every dobavit value that reaches this branch. If the
                    ' value matches neither the list below nor 3, ComboBox3 is left empty but is
                    ' still enabled and reset.
                    ComboBox3.Items.Clear()
                    ComboBox3.AutoCompleteCustomSource.Clear()
                    ' These values read DataGridView2 only and build entries from column 1 and
                    ' column DISTANCE. DISTANCE appears here as a dobavit value as well as a
                    ' column index elsewhere.
                    If dobavit = 1 Or dobavit = 100 Or dobavit = 101 Or dobavit = 4 Or dobavit = 44 Or dobavit = 5 Or dobavit = DISTANCE Or dobavit = 21 Or dobavit = 210 Or dobavit = 22 Then
                        ' Same "!Все" rule as the combined branch: with ComboBox1 set to "!Все",
                        ' only ComboBox2's text filters the rows.
                        If ComboBox1.Text = "!Все" Then
                            If ComboBox2.Text = "!Все" Then
                                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                                    If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value) Then
                                        ComboBox3.Items.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                        ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                    End If
                                Next
                            End If
                            If ComboBox2.Text = "!Производитель отсутствует" Then
                                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                                    ' A row with column 1 "K" and an empty column DISTANCE becomes
                                    ' the entry "K " with a trailing space. Several such rows with
                                    ' the same column 1 value collapse into one entry.
                                    If Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value = "" Or Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value = Nothing Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                        End If
                                    End If
                                Next
                            End If
                            ' Specific ComboBox2 text, including an empty one, is compared exactly
                            ' with column DISTANCE of DataGridView2.
                            If ComboBox2.Text <> "!Все" And ComboBox2.Text <> "!Производитель отсутствует" Then
                                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                                    If ComboBox2.Text = Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                        End If
                                    End If
                                Next
                            End If
                        Else
                            If ComboBox2.Text = "!Все" Then
                                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                                    ' ComboBox1 is matched against column 6 of DataGridView2, the
                                    ' same column the combined branch uses for this grid.
                                    If ComboBox1.Text = Первоначальная_База.DataGridView2.Item(6, i).Value Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                        End If
                                    End If
                                Next

                            End If
                            If ComboBox2.Text = "!Производитель отсутствует" Then
                                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                                    ' Both parts must hold: column 6 equals ComboBox1 and column
                                    ' DISTANCE is empty or Nothing. And and Or evaluate all
                                    ' operands, but only the combined result decides.
                                    If ComboBox1.Text = Первоначальная_База.DataGridView2.Item(6, i).Value And (Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value = "" Or Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value = Nothing) Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                        End If
                                    End If
                                Next

                            End If
                            If ComboBox2.Text <> "!Все" And ComboBox2.Text <> "!Производитель отсутствует" Then
                                For i = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1 Step +1
                                    ' A row is added only when column 6 equals ComboBox1 and
                                    ' column DISTANCE equals ComboBox2, both compared exactly.
                                    If ComboBox1.Text = Первоначальная_База.DataGridView2.Item(6, i).Value And ComboBox2.Text = Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView2.Item(1, i).Value + " " + Первоначальная_База.DataGridView2.Item(DISTANCE, i).Value)
                                        End If
                                    End If
                                Next

                            End If

                        End If
                    End If
                    ' This is a separate If, not ElseIf, so it is tested after the block above
                    ' whatever that block did. Value 3 reads DataGridView4 only, with entries from
                    ' column 1 and column 11.
                    If dobavit = 3 Then
                        If ComboBox1.Text = "!Все" Then
                            If ComboBox2.Text = "!Все" Then
                                ' With both filters off, every DataGridView4 row contributes, and
                                ' duplicate column 1 and column 11 pairs appear once.
                                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 Step +1
                                    If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value) Then
                                        ComboBox3.Items.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                        ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                    End If
                                Next
                            End If
                            If ComboBox2.Text = "!Производитель отсутствует" Then
                                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 Step +1
                                    ' Blank and Nothing cells in column 11 are both accepted, and
                                    ' each gives an entry ending in a space.
                                    If (Первоначальная_База.DataGridView4.Item(11, i).Value = "" Or Первоначальная_База.DataGridView4.Item(11, i).Value = Nothing) Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                        End If
                                    End If
                                Next
                            End If
                            If ComboBox2.Text <> "!Все" And ComboBox2.Text <> "!Производитель отсутствует" Then
                                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 Step +1
                                    ' Specific ComboBox2 text is compared exactly with column 11,
                                    ' and an empty text selects the same rows as the empty-column
                                    ' case.
                                    If ComboBox2.Text = Первоначальная_База.DataGridView4.Item(11, i).Value Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                        End If
                                    End If
                                Next
                            End If


                        Else
                            If ComboBox2.Text = "!Все" Then


                                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 Step +1
                                    ' As in the combined branch, ComboBox1 is compared with column
                                    ' DISTANCE of DataGridView4, not column 6.
                                    If ComboBox1.Text = Первоначальная_База.DataGridView4.Item(DISTANCE, i).Value Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                        End If
                                    End If
                                Next

                            End If
                            If ComboBox2.Text = "!Производитель отсутствует" Then

                                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 Step +1
                                    ' The row needs ComboBox1 in column DISTANCE and an empty
                                    ' column 11. All the comparisons are evaluated because VB's
                                    ' And and Or do not short-circuit.
                                    If ComboBox1.Text = Первоначальная_База.DataGridView4.Item(DISTANCE, i).Value And (Первоначальная_База.DataGridView4.Item(11, i).Value = "" Or Первоначальная_База.DataGridView4.Item(11, i).Value = Nothing) Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                        End If
                                    End If
                                Next

                            End If
                            If ComboBox2.Text <> "!Все" And ComboBox2.Text <> "!Производитель отсутствует" Then

                                For i = 0 To Первоначальная_База.DataGridView4.Rows.Count - 1 Step +1
                                    ' Both filters apply. With ComboBox1 "P" and ComboBox2 "X",
                                    ' only DataGridView4 rows with "P" in column DISTANCE and "X"
                                    ' in column 11 contribute.
                                    If ComboBox1.Text = Первоначальная_База.DataGridView4.Item(DISTANCE, i).Value And ComboBox2.Text = Первоначальная_База.DataGridView4.Item(11, i).Value Then
                                        If Not ComboBox3.Items.Contains(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value) Then
                                            ComboBox3.Items.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                            ComboBox3.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView4.Item(1, i).Value + " " + Первоначальная_База.DataGridView4.Item(11, i).Value)
                                        End If
                                    End If
                                Next

                            End If

                        End If
                    End If
                    ' This is reached only when no loop above raised an exception. It enables
                    ' ComboBox3 and clears its text, whichever grid filled it.
                    ComboBox3.Enabled = True
                    ComboBox3.Text = ""
                    TextBox4.Text = ""
                    ComboBox6.Text = ""
                    ' The image reset has its own Try, so a failure here still lets TextBox5 be
                    ' emptied before the branch ends.
                    Try
                        Button1.BackgroundImage = Nothing
                    Catch

                    End Try
                    TextBox5.Text = ""
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
