Imports System.Math
Imports System.Management
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The method closes the form, checks the selection, copies the selection into Спецификация's
    ''' fields, rebuilds each of its grids in turn and then shows it. Each early Exit Sub leaves
    ''' Спецификация closed and unchanged.
    ''' </summary>
    Private Sub ToolStripButton24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton24.Click
        ' Any open instance of Спецификация is closed first so that its grids can be cleared and
        ' refilled before ShowDialog. Errors from Close are ignored.
        Try
            Спецификация.Close()
        Catch ex As Exception
        End Try
        ' The outer Try swallows every remaining exception, so a failure anywhere below ends the
        ' handler silently and may stop it before the dialog is shown.
        Try
            ' Obhandle must hold a selection. An empty string means no pole was picked, so the
            ' user is told and nothing is built.
            If Obhandle = "" Then
                MsgBox("НЕ выбрана опора в файле!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
            ' Mixed pole marks are rejected unless ComboBox9 says a branch line is selected; in
            ' that case the mixed ComboBox4 text goes on to the base lookup below.
            If ComboBox4.Text = "*РАЗНЫЕ*" And ComboBox9.Text <> "Ответвительная линия" Then
                MsgBox("Выберите опоры одинаковой марки!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
            ' svoistva(18) is also copied into Спецификация.magis further down, so a mixed value
            ' there stops the method before any state is changed.
            If svoistva(18) = "*РАЗНЫЕ*" Then
                MsgBox("Выберите однотипные опоры (магистраль или ответвление одной цепи)!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                Exit Sub
            End If
            ' Every wire row must name a single wire mark. One "*РАЗНЫЕ*" cell in column 0 aborts
            ' the method.
            For q = 0 To DataGridView1.RowCount - 1
                If DataGridView1(0, q).Value = "*РАЗНЫЕ*" Then
                    MsgBox("Выберите марку провода!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Exit Sub
                End If
            Next
            ' marcaOPOR is reset so that it keeps a value only if the wire section below runs.
            ' Спецификация is put into mode forma = 2, and KOFFizm stays 1 until the grids are
            ' filled.
            marcaOPOR = ""
            Спецификация.forma = 2
            Спецификация.KOFFizm = 1
            Спецификация.ToolStripButton15.Visible = False
            Спецификация.provod = ""
            ' This joins every wire mark from column 0 with ";", for example rows "A" and "B" give
            ' "A;B". The first row is stored without a leading separator because provod starts
            ' empty.
            For q = 0 To DataGridView1.RowCount - 1
                If Спецификация.provod = "" Then
                    Спецификация.provod = DataGridView1(0, q).Value
                Else
                    Спецификация.provod = Спецификация.provod + ";" + DataGridView1(0, q).Value
                End If
            Next
            Спецификация.magis = svoistva(18)
            ' The grids are emptied before the refill, so rows from an earlier call can't remain.
            Try
                Спецификация.DataGridView4.Rows.Clear()
                Спецификация.DataGridView22.Rows.Clear()
                Спецификация.DataGridView7.Rows.Clear()
                ' Columns are removed from the last one down to index 5, so the indices still to
                ' be removed stay valid. Columns 0–4 remain, and the extra-line section adds its
                ' columns from index 5 on, in order.
                For q = Спецификация.DataGridView4.ColumnCount - 1 To 5 Step -1
                    Спецификация.DataGridView4.Columns.RemoveAt(q)
                Next
            Catch ex As Exception
            End Try
            Dim i As Integer
            'ищем подходящий объект и заносим его свойста в базу spec1:
            i = 0
            ' i becomes 1 only when a base record matches. The check after the loop uses it to
            ' report a pole that isn't in the base.
            Try
                Спецификация.DataGridView1.Rows.Clear()
                ' This is a linear search over the base grid. Exit For at the end of the matching
                ' branch means only the first matching row is used.
                For n = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    ' A row matches when column 1 equals the pole mark in ComboBox4 and column 11
                    ' equals ComboBox3. Both must match exactly as strings.
                    If Первоначальная_База.DataGridView3(1, n).Value = ComboBox4.Text And Первоначальная_База.DataGridView3(11, n).Value = ComboBox3.Text Then
                        Dim SSS1 As String
                        Dim SSS3 As String
                        Dim SSS4 As String
                        ' The original values of svoistva(11), (30) and (29) are saved here. Below
                        ' they may be replaced by base values so the grids can be filled, and they
                        ' are restored from these copies after the grids are built.
                        SSS1 = svoistva(11)
                        SSS3 = svoistva(30)
                        SSS4 = svoistva(29)
                        ' Columns 12, 4 and 5 of the matched row are "^"-separated lists. Only
                        ' their element 0 goes into BDspec1, while column 12 also supplies
                        ' elements 4 and 5 when they exist.
                        Dim spravSPEC3() = Первоначальная_База.DataGridView3(12, n).Value.ToString.Split("^")
                        Dim spravSPEC4() = Первоначальная_База.DataGridView3(4, n).Value.ToString.Split("^")
                        Dim spravSPEC5() = Первоначальная_База.DataGridView3(5, n).Value.ToString.Split("^")
                        Dim kfizm = ""
                        ' Substitution from the base happens only when kolBLOK is 2. With any
                        ' other kolBLOK the mixed markers stay and are filtered out by the checks
                        ' below.
                        If kolBLOK = 2 Then
                            ' When any of the three properties differs between the selected poles,
                            ' the base record's defaults are used for display instead of the
                            ' marker.
                            If svoistva(11) = "*РАЗНЫЕ*" Or svoistva(30) = "*РАЗНЫЕ*" Or svoistva(29) = "*РАЗНЫЕ*" Then
                                Try
                                    ' Field 4 is read only when the split gives more than four
                                    ' parts.
                                    Спецификация.BDspec3 = ""
                                    If spravSPEC3.Length > 4 Then
                                        If spravSPEC3(4) <> "" Then
                                            Спецификация.BDspec3 = spravSPEC3(4)
                                        End If
                                    End If
                                    Спецификация.BDspec1 = spravSPEC4(0) + "*" + spravSPEC5(0) + "*шт." + "*" + spravSPEC3(0)
                                    ' BDspec1 holds four "*"-separated fields, for example
                                    ' "W*M*шт.*X" built from element 0 of columns 4, 5 and 12. It
                                    ' is passed to SPEC together with provod and svoistva(30). Any
                                    ' exception here leaves BDspec3 and BDspec1 as set so far, and
                                    ' the steps below still use them.
                                    SPEC(Спецификация.BDspec1, Спецификация.provod, kfizm, svoistva(30))
                                Catch ex As Exception
                                End Try
                                ' Only a mixed svoistva(29) is replaced; a uniform value is kept.
                                If svoistva(29) = "*РАЗНЫЕ*" Then
                                    ' BDspec3 is cleared above and assigned only from field 4.
                                    svoistva(29) = Спецификация.BDspec3
                                End If
                                ' The wire spec, svoistva(11), and its companion svoistva(30) are
                                ' replaced together. svoistva(30) gets a leading "*" before
                                ' element 5 of column 12, and it changes only when that element
                                ' exists and isn't empty.
                                If svoistva(11) = "*РАЗНЫЕ*" Or svoistva(30) = "*РАЗНЫЕ*" Then
                                    If spravSPEC3.Length > 5 Then
                                        If spravSPEC3(5) <> "" Then
                                            svoistva(30) = "*" + spravSPEC3(5)
                                        End If
                                    End If
                                    svoistva(11) = Спецификация.BDspec1

                                End If
                                ' The dialog title is chosen from the saved originals, not the
                                ' substituted values. Example: SSS1 mixed and SSS4 mixed gives the
                                ' "specification and work list differ" title, and SSS1 mixed alone
                                ' gives the "specification differs" title.
                                If (SSS1 = "*РАЗНЫЕ*" Or SSS3 = "*РАЗНЫЕ*") And SSS4 = "*РАЗНЫЕ*" Then
                                    Спецификация.Text = "Спецификация и ведомость работ выбранных опор отличается!"
                                Else
                                    If SSS1 = "*РАЗНЫЕ*" Or SSS3 = "*РАЗНЫЕ*" Then
                                        Спецификация.Text = "Спецификация выбранных опор отличается!"
                                    Else
                                        Спецификация.Text = "Ведомость объёмов работ выбранных опор отличается!"
                                    End If

                                End If
                            Else
                                Спецификация.Text = "Спецификация выбранных опор одинакова!"
                            End If
                        End If
                        'занесение провода в спецификацию
                        If svoistva(11) <> "" And svoistva(11) <> "0" Then
                            ' The first "*" is replaced by a space. For example "W*M*шт.*X"
                            ' becomes "W M*шт.*X", which then splits into the triple "W M", "шт.",
                            ' "X". The wire name and its suffix therefore end up in one field.
                            ' IndexOf returning -1 (no "*") makes Substring throw, which the outer
                            ' Try catches.
                            Dim spec1 = svoistva(11).Substring(0, svoistva(11).IndexOf("*")) + " " + svoistva(11).Substring(svoistva(11).IndexOf("*") + 1, svoistva(11).Length - svoistva(11).IndexOf("*") - 1)
                            ' spec1_a is read as triples of column 0, column 1 and column 2
                            ' values, one triple per grid row, so the RowCount set below is its
                            ' length / 3. For example 6 parts give 2 rows.
                            Dim spec1_a() = spec1.ToString.Split("*")
                            ' spec3_a goes into column 3 only when its length equals the triple
                            ' count, one element per row.
                            Dim spec3_a() = svoistva(30).ToString.Split("*")
                            marcaOPOR = spec1_a(0)
                            Спецификация.DataGridView1.RowCount = spec1_a.Length / 3
                            Спецификация.DataGridView1.Refresh()
                            ' Row 0 is filled apart from the other rows. Its combo items come from
                            ' column 4 of the pole record, with "*" turned into spaces so they
                            ' compare with the joined name in spec1_a(0).
                            Try
                                If spec1 <> "" And spec1 <> "0" Then
                                    Dim fff1 As DataGridViewComboBoxCell
                                    fff1 = Спецификация.DataGridView1(0, 0)
                                    ' When column 4 is empty, no items are added and the row 0
                                    ' combo value is left unset. Columns 1–2 are still filled.
                                    If Первоначальная_База.DataGridView3(4, n).Value <> "" Then
                                        Dim spravSPEC1() = Первоначальная_База.DataGridView3(4, n).Value.ToString.Split("^")
                                        For r As Integer = 0 To spravSPEC1.Length - 1
                                            fff1.Items.Add(spravSPEC1(r).Replace("*", " "))
                                        Next
                                        ' The value is set only when it is already one of the
                                        ' added items. Otherwise the cell is left blank instead of
                                        ' being given an unlisted value.
                                        If fff1.Items.Contains(spec1_a(0)) = False Then
                                        Else
                                            Спецификация.DataGridView1(0, 0).Value = spec1_a(0)
                                        End If
                                    End If
                                    Спецификация.DataGridView1(1, 0).Value = spec1_a(1)
                                    Спецификация.DataGridView1(2, 0).Value = spec1_a(2)
                                    Try
                                        ' With a count mismatch, column 3 of row 0 stays empty.
                                        ' The inner Try keeps an index failure here from undoing
                                        ' the cells already set.
                                        If spec3_a.Length = spec1_a.Length / 3 Then Спецификация.DataGridView1(3, 0).Value = spec3_a(0)
                                    Catch ex As Exception

                                    End Try
                                End If
                            Catch ex As Exception
                            End Try
                            Try
                                ' Row q + 1 takes the triple at index (q + 1) * 3. For example row
                                ' 1 reads spec1_a(3), (4) and (5). Each row has its own Try, so
                                ' one bad row doesn't stop the rows after it.
                                For q = 0 To Спецификация.DataGridView1.RowCount - 1
                                    Try
                                        Dim fff As DataGridViewComboBoxCell
                                        ' Later wire rows get their combo choices from
                                        ' Первоначальная_База.DataGridView2 instead of the pole
                                        ' record.
                                        fff = Спецификация.DataGridView1(0, q + 1)
                                        Try
                                            For k = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                ' A wire row in the base matches when column 1 + " "
                                                ' + the DISTANCE column equals the name. For example
                                                ' "A" and "50" match "A 50". Column 14 of the first
                                                ' match supplies the "^"-separated options.
                                                If Первоначальная_База.DataGridView2(1, k).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, k).Value = spec1_a(((q + 1) * 3) + 0) Then
                                                    If Первоначальная_База.DataGridView2(14, k).Value <> Nothing Then
                                                        Dim mas1() = Первоначальная_База.DataGridView2(14, k).Value.ToString.Split("^")
                                                        For r As Integer = 0 To mas1.Length - 1
                                                            fff.Items.Add(mas1(r))
                                                        Next
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                        ' A name missing from the base list is added as an item
                                        ' before it is assigned, so the combo cell holds a value
                                        ' that is in its Items.
                                        If fff.Items.Contains(spec1_a(((q + 1) * 3) + 0)) Then
                                            Спецификация.DataGridView1(0, q + 1).Value = spec1_a((q + 1) * 3 + 0)
                                        Else
                                            ' Because of this, a row whose wire isn't in
                                            ' DataGridView2 still shows its name, with that name
                                            ' as its only choice.
                                            fff.Items.Add(spec1_a(((q + 1) * 3) + 0))
                                            Спецификация.DataGridView1(0, q + 1).Value = spec1_a((q + 1) * 3 + 0)
                                        End If
                                        Спецификация.DataGridView1(1, q + 1).Value = spec1_a((q + 1) * 3 + 1)
                                        Спецификация.DataGridView1(2, q + 1).Value = spec1_a((q + 1) * 3 + 2)
                                        Try
                                            ' This uses the same count check as row 0. spec3_a(q +
                                            ' 1) lines up with grid row q + 1.
                                            If spec3_a.Length = spec1_a.Length / 3 Then Спецификация.DataGridView1(3, q + 1).Value = spec3_a(q + 1)
                                        Catch ex As Exception
                                        End Try
                                    Catch ex As Exception
                                    End Try
                                Next
                            Catch ex As Exception
                            End Try
                        End If
                        'формирование таблицы с доборными изделиями
                        'формирование таблицы с доборными изделиями
                        If svoistva(29) <> "" And svoistva(29) <> "0" Then
                            ' svoistva(29) is read in groups of four "*"-separated fields, one
                            ' group per row of DataGridView7, filling columns 0 to 3.
                            Try
                                Dim mass_1() = svoistva(29).Split("*")
                                ' The row count is CInt(length / 4). For example 8 parts give 2
                                ' rows and 9 parts give CInt(2.25) = 2, so a partial trailing
                                ' group is ignored.
                                For r = 0 To CInt(mass_1.Length / 4) - 1
                                    ' Row 0 is created directly and its unit combo cell gets the
                                    ' fixed unit list. Later rows are added with AddCopy(0), based
                                    ' on row 0.
                                    If r = 0 Then
                                        Спецификация.DataGridView7.Rows.Add()
                                        ' Column 2 is the unit column. The list holds the units
                                        ' the item strings may use, and the value from mass_1(r *
                                        ' 4 + 2) is set right after.
                                        Dim combo_2 As DataGridViewComboBoxCell = Спецификация.DataGridView7(2, 0)
                                        combo_2.Items.Add("шт.")
                                        combo_2.Items.Add("кг")
                                        combo_2.Items.Add("м")
                                        combo_2.Items.Add("м²")
                                        combo_2.Items.Add("м³")
                                        combo_2.Items.Add("компл.")
                                        Спецификация.DataGridView7(0, r).Value = mass_1(r * 4)
                                        Спецификация.DataGridView7(1, r).Value = mass_1(r * 4 + 1)
                                        Спецификация.DataGridView7(2, r).Value = mass_1(r * 4 + 2)
                                        Спецификация.DataGridView7(3, r).Value = mass_1(r * 4 + 3)
                                    Else
                                        Спецификация.DataGridView7.Rows.AddCopy(0)
                                        Спецификация.DataGridView7(0, r).Value = mass_1(r * 4)
                                        Спецификация.DataGridView7(1, r).Value = mass_1(r * 4 + 1)
                                        Спецификация.DataGridView7(2, r).Value = mass_1(r * 4 + 2)
                                        Спецификация.DataGridView7(3, r).Value = mass_1(r * 4 + 3)
                                    End If
                                Next
                                Спецификация.DataGridView7.Refresh()
                            Catch ex As Exception
                            End Try
                        End If
                        ' The saved originals are restored so that svoistva again holds the
                        ' selection's own values, including "*РАЗНЫЕ*", after the grids have been
                        ' filled with substitutes.
                        svoistva(11) = SSS1
                        svoistva(30) = SSS3
                        svoistva(29) = SSS4
                        'добавление последующих опор

                        Try
                            Спецификация.ToolStripSplitButton2.DropDownItems.Clear()
                            ' Columns 16 and 24 are joined as plain strings and then split on "^".
                            ' Each entry's part before the first "*" becomes one menu item in
                            ' ToolStripSplitButton2.
                            Dim sss As String = Первоначальная_База.DataGridView3(16, n).Value + Первоначальная_База.DataGridView3(24, n).Value
                            If sss <> "" Then
                                Dim sss2() = sss.Split("^")
                                For ou = 0 To sss2.Length - 1
                                    Dim sss3a() = sss2(ou).Split("*")
                                    Dim sssa As ToolStripMenuItem
                                    ' Any prefix up to and including "]" is cut off. For example
                                    ' "[2]Опора*..." gives the item text "Опора".
                                    If sss3a(0).Contains("]") = True Then
                                        sssa = Спецификация.ToolStripSplitButton2.DropDownItems.Add(sss3a(0).Remove(0, sss3a(0).IndexOf("]") + 1))
                                    Else
                                        sssa = Спецификация.ToolStripSplitButton2.DropDownItems.Add(sss3a(0))
                                    End If
                                    ' Every added item gets the same icon from the resources.
                                    sssa.Image = My.Resources.__1.ToBitmap
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                        'конец добавления последующих опор
                        i = 1
                        ' Only the first matching base row is processed.
                        Exit For
                    End If
                Next
                ' With no match, the message is shown and Exit Sub returns before the column-3
                ' styling and before the dialog is shown.
                If i = 0 Then
                    MsgBox("Данной опоры нет в БАЗЕ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If

                Спецификация.DataGridView1(5, 0).Value = DBNull.Value
                Спецификация.DataGridView1.Columns(3).ReadOnly = False
                Спецификация.DataGridView1.Columns(3).DefaultCellStyle.ForeColor = Color.Red

            Catch ex As Exception
            End Try
            Try
                ' ToolStrip5 is shown only when the two selected blocks differ in svoistva(12).
                ' The svoistva(15) section below may override this when svoistva(12) is uniform.
                If svoistva(12) = "*РАЗНЫЕ*" And kolBLOK = 2 Then
                    Спецификация.ToolStrip5.Visible = True
                Else
                    Спецификация.ToolStrip5.Visible = False
                End If
                Спецификация.DataGridView2.Rows.Clear()
                ' otvetv stays empty for "0", empty or mixed values, and the branch grid is then
                ' left without rows from svoistva(12).
                If svoistva(12) = "0" Or svoistva(12) = "" Or svoistva(12) = "*РАЗНЫЕ*" Then
                    Спецификация.otvetv = ""
                Else
                    Спецификация.otvetv = svoistva(12)
                    ' Each "^" entry becomes one DataGridView2 row. Its "*" parts are the branch
                    ' type code (part 0), a wire with phase and count (part 1) and column 2 (part
                    ' 2).
                    Dim ttt() = Спецификация.otvetv.ToString.Split("^")
                    For q = 0 To ttt.Length - 1
                        Спецификация.DataGridView2.Rows.Add()
                        ' The type code is mapped to a description: "1ф" and "3ф" to single- and
                        ' three-phase subscriber branches, and "3м" to a main-line branch. Any
                        ' other code leaves column 0 empty.
                        Dim p1() = ttt(q).ToString.Split("*")
                        ' The three checks are separate Ifs, but one code can match only one of
                        ' them, so at most one description is set.
                        If p1(0) = "1ф" Then
                            Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = "Абонентское ответвление (1-фазное)"
                        End If
                        If p1(0) = "3ф" Then
                            Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = "Абонентское ответвление (3-фазное)"
                        End If
                        If p1(0) = "3м" Then
                            Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = "Магистральное ответвление"
                        End If
                        ' Part 1 carries the count in its last character. For example "W (3ф.) 2"
                        ' gives "W" in column 1 (last two characters dropped, phase tag removed),
                        ' "2" in column 4 and in ToolStripTextBox1, and phase "3-фазное".
                        Try
                            If p1(1) <> "0" And p1(1) <> "" Then
                                Спецификация.DataGridView2(1, Спецификация.DataGridView2.Rows.Count - 1).Value = p1(1).Remove(p1(1).Length - 2, 2).ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                            Else
                                Спецификация.DataGridView2(1, Спецификация.DataGridView2.Rows.Count - 1).Value = "0"
                            End If
                            Спецификация.DataGridView2(2, Спецификация.DataGridView2.Rows.Count - 1).Value = p1(2)

                            ' ToolStripTextBox1 and faza are shared across the loop, so after
                            ' several entries they show the values of the last entry that set
                            ' them.
                            If p1(1) <> "0" Then
                                Спецификация.ToolStripTextBox1.Text = p1(1).Substring(p1(1).Length - 1, 1)
                                Спецификация.DataGridView2(4, Спецификация.DataGridView2.Rows.Count - 1).Value = p1(1).Substring(p1(1).Length - 1, 1)
                            End If
                            ' The phase tag in part 1 sets both the toolbar combo text and
                            ' Спецификация.faza. The checks run in order, so the last tag found in
                            ' the string wins.
                            If p1(1).Contains("(1ф.№1)") = True Then
                                Спецификация.ToolStripComboBox1.Text = "1-фазное (фаза №1)"
                                Спецификация.faza = "1-фазное (фаза №1)"
                            End If
                            If p1(1).Contains("(1ф.№2)") = True Then
                                Спецификация.ToolStripComboBox1.Text = "1-фазное (фаза №2)"
                                Спецификация.faza = "1-фазное (фаза №2)"
                            End If
                            If p1(1).Contains("(1ф.№3)") = True Then
                                Спецификация.ToolStripComboBox1.Text = "1-фазное (фаза №3)"
                                Спецификация.faza = "1-фазное (фаза №3)"
                            End If
                            If p1(1).Contains("(3ф.)") = True Then
                                Спецификация.ToolStripComboBox1.Text = "3-фазное"
                                Спецификация.faza = "3-фазное"
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                End If
            Catch ex As Exception
            End Try
            ' The svoistva(15) section adds to the branches built from svoistva(12) instead of
            ' replacing them.
            Try
                ' When svoistva(12) was mixed, the ToolStrip5 setting above is kept. Otherwise a
                ' mixed svoistva(15) with kolBLOK 2 decides it.
                If svoistva(12) <> "*РАЗНЫЕ*" Then
                    If svoistva(15) = "*РАЗНЫЕ*" And kolBLOK = 2 Then
                        Спецификация.ToolStrip5.Visible = True
                    Else
                        Спецификация.ToolStrip5.Visible = False
                    End If
                End If
                ' otvetv stays empty only when svoistva(15) gives nothing usable and svoistva(12)
                ' gave nothing either.
                If (svoistva(15) = "0" Or svoistva(15) = "" Or svoistva(15) = "*РАЗНЫЕ*") And Спецификация.otvetv = "" Then
                    Спецификация.otvetv = ""
                Else
                    ' With no earlier branches, otvetv becomes svoistva(15) on its own. A mixed
                    ' svoistva(15) can't reach this point, because that case is handled by the
                    ' first branch.
                    If Спецификация.otvetv = "" Then
                        If svoistva(15) = "0" Or svoistva(15) = "" Then
                            Спецификация.otvetv = ""
                        Else
                            Спецификация.otvetv = svoistva(15)
                        End If
                    Else
                        ' When otvetv already has entries, a valid svoistva(15) is appended after
                        ' "^". For example "1ф*…" and "Л1;2*…" become "1ф*…^Л1;2*…".
                        If svoistva(15) = "0" Or svoistva(15) = "" Or svoistva(15) = "*РАЗНЫЕ*" Then
                        Else
                            Спецификация.otvetv = Спецификация.otvetv + "^" + svoistva(15)
                        End If
                    End If
                    ' Grid rows for svoistva(15) are added only when it is valid and svoistva(12)
                    ' wasn't mixed, even if otvetv was extended above.
                    If svoistva(15) <> "0" And svoistva(15) <> "" And svoistva(15) <> "*РАЗНЫЕ*" And svoistva(12) <> "*РАЗНЫЕ*" Then
                        Dim sss3() = svoistva(15).ToString.Split("^")
                        For z = 0 To sss3.Length - 1
                            Dim sss4 = sss3(z).Split("*")
                            Спецификация.DataGridView2.Rows.Add()
                            ' A name part like "[x]Л1;3" splits on ";" into the name "Л1", with
                            ' the prefix through "]" removed, and the count "3" for column 4.
                            If sss4(0).Contains(";") Then
                                Dim sss5 = sss4(0).Split(";")
                                ' Without exactly two ";" parts, or without any ";", column 4 gets
                                ' the count "1".
                                If sss5.Length = 2 Then
                                    If sss5(0).Contains("]") Then
                                        Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = sss5(0).Remove(0, sss5(0).IndexOf("]") + 1)
                                    Else
                                        Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = sss5(0)
                                    End If
                                    Спецификация.DataGridView2(4, Спецификация.DataGridView2.Rows.Count - 1).Value = sss5(1)
                                Else
                                    If sss5(0).Contains("]") Then
                                        Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = sss5(0).Remove(0, sss5(0).IndexOf("]") + 1)
                                    Else
                                        Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = sss5(0)
                                    End If
                                    Спецификация.DataGridView2(4, Спецификация.DataGridView2.Rows.Count - 1).Value = "1"
                                End If
                            Else
                                If sss4(0).Contains("]") Then
                                    Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = sss4(0).Remove(0, sss4(0).IndexOf("]") + 1)
                                Else
                                    Спецификация.DataGridView2(0, Спецификация.DataGridView2.Rows.Count - 1).Value = sss4(0)
                                End If
                                Спецификация.DataGridView2(4, Спецификация.DataGridView2.Rows.Count - 1).Value = "1"
                            End If
                            Спецификация.DataGridView2(1, Спецификация.DataGridView2.Rows.Count - 1).Value = "<--->"
                            Спецификация.DataGridView2(2, Спецификация.DataGridView2.Rows.Count - 1).Value = "<--->"
                            Спецификация.DataGridView2(1, Спецификация.DataGridView2.Rows.Count - 1).ReadOnly = True
                            Спецификация.DataGridView2(2, Спецификация.DataGridView2.Rows.Count - 1).ReadOnly = True
                        Next
                    End If
                End If
            Catch ex As Exception
            End Try
            Спецификация.DataGridView2.CurrentCell = Nothing
            Спецификация.DataGridView2.ClearSelection()
            ' The extra-lines section fills DataGridView22 with one row per line and DataGridView4
            ' with one value column per line, starting at index 5.
            Try
                ' ToolStrip6 follows the same rule as ToolStrip5: it is shown only for a mixed
                ' svoistva(25) when kolBLOK is 2.
                If svoistva(25) = "*РАЗНЫЕ*" And kolBLOK = 2 Then
                    Спецификация.ToolStrip6.Visible = True
                Else
                    Спецификация.ToolStrip6.Visible = False
                End If
                ' A "0", empty or mixed value leaves doplinia empty and adds no line rows or
                ' columns.
                If svoistva(25) = "0" Or svoistva(25) = "" Or svoistva(25) = "*РАЗНЫЕ*" Then
                    Спецификация.doplinia = ""
                Else
                    Спецификация.doplinia = svoistva(25)
                    Dim massdop() = svoistva(25).ToString.Split("^")
                    ' Column 1 of DataGridView22 is hidden while the rows are built and shown
                    ' again at the end. An exception in the loop leaves it hidden.
                    Try
                        Спецификация.DataGridView22.Columns(1).Visible = False
                        For m As Integer = 0 To massdop.Length - 1
                            Dim dopline = massdop(m).Split("*")
                            If m = 0 Then
                                For j As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                                    Спецификация.DataGridView22.RowCount = 1
                                    Try
                                        Dim ff2l1 As DataGridViewComboBoxCell
                                        ff2l1 = Спецификация.DataGridView22(0, 0)
                                        ff2l1.Items.Add(Первоначальная_База.DataGridView5(1, j).Value.ToString + " " + Первоначальная_База.DataGridView5(2, j).Value.ToString)
                                    Catch ex As Exception

                                    End Try
                                Next
                            Else
                                Спецификация.DataGridView22.Rows.AddCopy(0)
                            End If
                            ' The first "*" field of each line is its name. It is shown in column
                            ' 0 of DataGridView22 and used as the header of that line's
                            ' DataGridView4 column.
                            Try
                                Спецификация.DataGridView22(0, m).Value = dopline(0)
                            Catch ex As Exception
                            End Try
                            ' Because columns 5 and up were removed earlier, line m's new column
                            ' sits at index m + 5. For example the second line (m = 1) gets column
                            ' 6.
                            Try
                                Dim cn As New DataGridViewTextBoxColumn
                                With cn
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    .DefaultCellStyle.BackColor = Color.White
                                    .DefaultCellStyle.ForeColor = Color.Black
                                    .SortMode = DataGridViewColumnSortMode.NotSortable
                                End With
                                Спецификация.DataGridView4.Columns.Add(cn)
                                Спецификация.DataGridView4.Columns(m + 5).HeaderText = dopline(0)
                                Спецификация.DataGridView4.Columns(m + 5).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                            Catch ex As Exception
                            End Try
                        Next
                        Спецификация.DataGridView22.ClearSelection()
                        Спецификация.DataGridView22.CurrentCell = Nothing
                        Спецификация.DataGridView22.Columns(1).Visible = True
                    Catch ex As Exception
                    End Try
                    Try
                        For m As Integer = 0 To massdop.Length - 1
                            Dim dopline = massdop(m).Split("*")
                            If dopline.Length > 0 Then
                                If m = 0 Then
                                    ' The row count is (length − 1) / 3. For example 7 parts give
                                    ' rows k = 0 and k = 1, reading indices 1–3 and 4–6.
                                    For k = 0 To CInt(dopline.Length - 1) / 3 - 1
                                        Спецификация.DataGridView4.Rows.Add()

                                        Try

                                            Try
                                                Dim fff23 As DataGridViewComboBoxCell
                                                fff23 = Спецификация.DataGridView4(0, Спецификация.DataGridView4.RowCount - 1)
                                                Try
                                                    For z = 0 To Первоначальная_База.DataGridView2.Rows.Count - 1
                                                        ' The wire name is looked up in DataGridView2 the
                                                        ' same way as for the wire rows above, matching
                                                        ' column 1 + " " + DISTANCE and taking the options
                                                        ' from column 14.
                                                        If Первоначальная_База.DataGridView2(1, z).Value + " " + Первоначальная_База.DataGridView2(DISTANCE, z).Value = dopline(k * 3 + 1) Then
                                                            If Первоначальная_База.DataGridView2(14, z).Value <> Nothing Then
                                                                Dim mas1() = Первоначальная_База.DataGridView2(14, z).Value.ToString.Split("^")
                                                                For r As Integer = 0 To mas1.Length - 1
                                                                    fff23.Items.Add(mas1(r))
                                                                Next
                                                            End If
                                                            Exit For
                                                        End If
                                                    Next
                                                Catch ex As Exception
                                                End Try
                                                ' An unlisted wire name is added as an item before
                                                ' it is assigned, so the combo cell can hold it.
                                                If fff23.Items.Contains(dopline(k * 3 + 1)) Then
                                                    Спецификация.DataGridView4(0, Спецификация.DataGridView4.RowCount - 1).Value = dopline(k * 3 + 1)
                                                Else
                                                    fff23.Items.Add(dopline(k * 3 + 1))
                                                    Спецификация.DataGridView4(0, Спецификация.DataGridView4.RowCount - 1).Value = dopline(k * 3 + 1)
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        Catch ex As Exception
                                        End Try
                                        Спецификация.DataGridView4(5, Спецификация.DataGridView4.RowCount - 1).Value = dopline(k * 3 + 2)
                                        Спецификация.DataGridView4(2, Спецификация.DataGridView4.RowCount - 1).Value = dopline(k * 3 + 3)
                                    Next
                                Else
                                    For k = 0 To Спецификация.DataGridView4.RowCount - 1
                                        Спецификация.DataGridView4(m + 5, k).Value = dopline(k * 3 + 2)
                                    Next
                                End If
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            Спецификация.DataGridView4.CurrentCell = Nothing
            Спецификация.DataGridView4.ClearSelection()
            ' With one block the title is the specification plus TextBox2, replacing any title set
            ' above. KOFFizm goes back to 0 only after all grids are filled. ShowDialog blocks
            ' until the form is closed, and only then does BAZADAN run.
            If kolBLOK = 1 Then Спецификация.Text = "Спецификация-" + TextBox2.Text
            Спецификация.KOFFizm = 0
            Спецификация.ShowDialog(Me)
            Спецификация.BAZADAN()
        Catch ex As Exception
        End Try
    End Sub

End Class
