' Deletes the selected wire row from DataGridView8 in response to a menu command, then brings the
' rest of the form in line with the shorter list. When only one row exists it is blanked instead
' of removed, and the parameter table DataGridView9 is reset to empty values. Otherwise a
' neighbouring row becomes the checked one and rr points to it. DataGridView9 is then refilled
' from that wire's "^"-separated record in MASPROVOD, and the row is removed from DataGridView8
' and DataGridView17 together. Afterwards MASPROVOD is compacted, combo boxes are refilled from
' Первоначальная_База, ordinal numbers in DataGridView50/51 are reassigned, DataGridView14
' coefficients are set, and check results are cleared before Obnovlenie runs. Each stage sits in
' its own Try with an empty Catch, so a failure ends that stage silently but later stages still
' run.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click
        Try
            ' With a single row this command does not delete it: the name cell is blanked and
            ' DataGridView9 shows its captions with empty values, so the grid keeps at least one
            ' row.
            If DataGridView8.Rows.Count = 1 Then
                DataGridView8.Rows(0).Cells(0).Value = ""
                ' The count shown here is always 1, since this branch only runs with one row.
                DataGridView8.Columns(0).HeaderText = "Провод TELREVAN (" & DataGridView8.Rows.Count & " шт.)"


                ' Clearing CurrentCell removes the highlight from the blanked row.
                DataGridView8.CurrentCell = Nothing

                Try
                    ' Column 3 of the only row gets its ordinal "1"; the separate Try keeps a
                    ' failure here from skipping the reset of DataGridView9 below.
                    DataGridView8.Item(3, DataGridView8.RowCount - 1).Value = CStr(DataGridView8.RowCount)
                Catch ex As Exception
                End Try

                ' Clearing and then setting RowCount to 12 recreates the twelve caption/value
                ' rows: column 0 holds the parameter caption and column 1 its value, all blank
                ' here.
                DataGridView9.Rows.Clear()
                DataGridView9.RowCount = 12
                DataGridView9.Item(0, 0).Value = "Масса, кг/км"
                DataGridView9.Item(1, 0).Value = ""
                DataGridView9.Item(0, 1).Value = "Наружный диаметр, мм"
                DataGridView9.Item(1, 1).Value = ""
                DataGridView9.Item(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                DataGridView9.Item(1, 2).Value = ""
                DataGridView9.Item(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                DataGridView9.Item(1, 3).Value = ""
                DataGridView9.Item(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                DataGridView9.Item(1, 4).Value = ""
                DataGridView9.Item(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                DataGridView9.Item(1, 5).Value = ""
                DataGridView9.Item(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                DataGridView9.Item(1, 6).Value = ""
                DataGridView9.Item(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                DataGridView9.Item(1, 7).Value = ""
                DataGridView9.Item(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                DataGridView9.Item(1, 8).Value = ""
                DataGridView9.Item(0, 9).Value = "Прочность при растяжении провода, кН"
                DataGridView9.Item(1, 9).Value = ""
                DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"
                DataGridView9.Item(1, 10).Value = ""
                DataGridView9.Item(1, 11).Value = ""
                DataGridView9.ClearSelection()
                DataGridView9.CurrentCell = Nothing
            End If

            ' The first block never changes the row count, so at most one of the two branches runs
            ' per click.
            If DataGridView8.Rows.Count > 1 Then
                Try
                    ' Clears the MASPROVOD entry at the rr held on entry, before rr is moved; the
                    ' emptied slot is squeezed out by the compaction further down. The Try absorbs
                    ' an rr outside the array bounds.
                    MASPROVOD(rr) = ""
                Catch ex As Exception
                End Try
                ' Checkbox column 2 acts as a single choice: every box is cleared, then the
                ' neighbour of the row being removed is checked. That is the next row when the
                ' first row is removed, and the previous row otherwise. rr takes that neighbour's
                ' index before removal.
                If DataGridView8.CurrentRow.Index = 0 Then
                    For i = 0 To DataGridView8.Rows.Count - 1
                        DataGridView8.Item(2, i).Value = False
                    Next
                    DataGridView8.Item(2, DataGridView8.CurrentRow.Index + 1).Value = True
                    rr = DataGridView8.CurrentRow.Index + 1
                End If

                ' Setting cell values does not move CurrentRow, so this test cannot also fire
                ' after the branch above; removing row 3, for example, checks row 2 and sets rr =
                ' 2.
                If DataGridView8.CurrentRow.Index > 0 Then
                    For i = 0 To DataGridView8.Rows.Count - 1
                        DataGridView8.Item(2, i).Value = False
                    Next
                    DataGridView8.Item(2, DataGridView8.CurrentRow.Index - 1).Value = True
                    rr = DataGridView8.CurrentRow.Index - 1
                End If

                Try
                    Dim perpp As Integer = 0
                    ' perpp records whether DataGridView9 was in maximum-tension mode (row 10
                    ' carrying the tension caption) before the table is cleared, so that the same
                    ' mode is rebuilt for the newly checked wire.
                    If DataGridView9.Item(0, 10).Value = "Максимальное тяжение провода, Н" Then
                        perpp = 1
                    End If

                    DataGridView9.Rows.Clear()
                    ' A red name cell on row rr skips the lookup and falls to the blank-table
                    ' branch.
                    If DataGridView8.Item(1, rr).Style.BackColor <> Color.Red Then

                        ' The wire name in column 0 of row rr is compared with columns 1 and 2 of
                        ' each DataGridView5 row joined by one space; the first match fills the
                        ' table and leaves the loop.
                        For i = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            Try
                                If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, i).Value.ToString = DataGridView8.Item(0, rr).Value Then
                                    DataGridView9.RowCount = 12
                                    ' MASPROVOD(rr) is a "^"-separated record whose fields 0 to 9
                                    ' map one-to-one onto value rows 0 to 9. A record with fewer
                                    ' fields raises here, and the exception is swallowed for this
                                    ' DataGridView5 row.
                                    Dim KABELL() As String = MASPROVOD(rr).Split("^")

                                    DataGridView9.Item(0, 0).Value = "Масса, кг/км"
                                    DataGridView9.Item(1, 0).Value = KABELL(0)
                                    DataGridView9.Item(0, 1).Value = "Наружный диаметр, мм"
                                    DataGridView9.Item(1, 1).Value = KABELL(1)
                                    DataGridView9.Item(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                                    DataGridView9.Item(1, 2).Value = KABELL(2)
                                    DataGridView9.Item(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                                    DataGridView9.Item(1, 3).Value = KABELL(3)
                                    DataGridView9.Item(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                                    DataGridView9.Item(1, 4).Value = KABELL(4)
                                    DataGridView9.Item(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                                    DataGridView9.Item(1, 5).Value = KABELL(5)
                                    DataGridView9.Item(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                                    DataGridView9.Item(1, 6).Value = KABELL(6)
                                    DataGridView9.Item(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                                    DataGridView9.Item(1, 7).Value = KABELL(7)
                                    DataGridView9.Item(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                                    DataGridView9.Item(1, 8).Value = KABELL(8)
                                    DataGridView9.Item(0, 9).Value = "Прочность при растяжении провода, кН"
                                    DataGridView9.Item(1, 9).Value = KABELL(9)

                                    ' In tension mode rows 10 and 11 change captions, and field 10
                                    ' is replaced by a value looked up for the new wire count.
                                    ' Otherwise rows 10 and 11 show record fields 10 and 11 under
                                    ' the stress captions.
                                    If perpp = 1 Then
                                        DataGridView9.Item(0, 10).Value = "Максимальное тяжение провода, Н"
                                        DataGridView9.Item(0, 11).Value = "---//---"


                                        Try
                                            Dim udl As String = ""
                                            ' Looks for the DataGridView1 row whose column 1
                                            ' equals ComboBox11's selected item; the first such
                                            ' row ends the search whether or not it yields a
                                            ' value.
                                            For v = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                                If Первоначальная_База.DataGridView1.Item(1, v).Value = ComboBox11.SelectedItem Then

                                                    ' An empty column 4 leaves udl blank, so no record
                                                    ' is rewritten and row 10 keeps no value.
                                                    If Первоначальная_База.DataGridView1.Item(4, v).Value = "" Then
                                                    Else
                                                        Try

                                                            ' Column 4 holds "^"-separated "count*value" pairs.
                                                            ' The key is DataGridView8.RowCount - 1, the number
                                                            ' of rows left after removal, because the row has
                                                            ' not been removed yet. Example: "1*500^2*800" with
                                                            ' three rows present gives key "2" and udl "800".
                                                            Dim RAZD() As String = Первоначальная_База.DataGridView1.Item(4, v).Value.ToString.Split("^")
                                                            For i5 = 0 To RAZD.Length - 1
                                                                Dim RAZD2() As String = RAZD(i5).Split("*")
                                                                If CStr(DataGridView8.RowCount - 1) = RAZD2(0) Then
                                                                    udl = RAZD2(1)
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                            If udl <> "" Then
                                                ' Rewrites field 10 of every entry up to the last
                                                ' grid row, the removed one included. An entry
                                                ' with fewer than 16 fields raises, the exception is
                                                ' swallowed and that entry keeps its old value.
                                                For j = 0 To DataGridView8.RowCount - 1
                                                    Try
                                                        Dim KABELL2() As String = MASPROVOD(j).Split("^")


                                                        ' Rebuilds the 16-field record in the same order,
                                                        ' with only field 10 replaced by udl.
                                                        MASPROVOD(j) = KABELL2(0) & "^" & KABELL2(1) & "^" & KABELL2(2) & "^" & KABELL2(3) & "^" & KABELL2(4) & "^" & KABELL2(5) & "^" & KABELL2(6) & "^" & KABELL2(7) & "^" & KABELL2(8) & "^" & KABELL2(9) & "^" & udl & "^" & KABELL2(11) & "^" & KABELL2(12) & "^" & KABELL2(13) & "^" & KABELL2(14) & "^" & KABELL2(15)

                                                    Catch ex As Exception
                                                    End Try
                                                Next
                                                ' Shows the looked-up value beside the tension
                                                ' caption.
                                                DataGridView9.Item(1, 10).Value = udl
                                            End If

                                        Catch ex As Exception
                                        End Try
                                    Else
                                        DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                                        DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"
                                        DataGridView9.Item(1, 10).Value = KABELL(10)
                                        DataGridView9.Item(1, 11).Value = KABELL(11)
                                    End If

                                    Dim PLS As Double = 0
                                    If DataGridView9.Item(1, 3).Value <> "" Then
                                        PLS = CDbl(DataGridView9.Item(1, 3).Value.ToString.Replace(".", ","))
                                    Else
                                        If DataGridView9.Item(1, 2).Value <> "" Then
                                            PLS = CDbl(DataGridView9.Item(1, 2).Value.ToString.Replace(".", ","))
                                        End If
                                    End If

                                    ' Leaves DataGridView9 without a selected or current cell once
                                    ' it is filled.
                                    DataGridView9.ClearSelection()
                                    DataGridView9.CurrentCell = Nothing
                                    Exit For
                                Else
                                    ' This is reached only for non-matching rows. On the last
                                    ' DataGridView5 row it means no earlier row matched, so the
                                    ' blank table is built; without it DataGridView9 would stay
                                    ' empty after Rows.Clear.
                                    If i = Первоначальная_База.DataGridView5.Rows.Count - 1 And Первоначальная_База.DataGridView5.Item(1, i).Value.ToString & " " & Первоначальная_База.DataGridView5.Item(2, i).Value.ToString <> DataGridView8.Item(0, rr).Value Then

                                        DataGridView9.RowCount = 12
                                        DataGridView9.Item(0, 0).Value = "Масса, кг/км"
                                        DataGridView9.Item(1, 0).Value = ""
                                        DataGridView9.Item(0, 1).Value = "Наружный диаметр, мм"
                                        DataGridView9.Item(1, 1).Value = ""
                                        DataGridView9.Item(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                                        DataGridView9.Item(1, 2).Value = ""
                                        DataGridView9.Item(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                                        DataGridView9.Item(1, 3).Value = ""
                                        DataGridView9.Item(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                                        DataGridView9.Item(1, 4).Value = ""
                                        DataGridView9.Item(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                                        DataGridView9.Item(1, 5).Value = ""
                                        DataGridView9.Item(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                                        DataGridView9.Item(1, 6).Value = ""
                                        DataGridView9.Item(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                                        DataGridView9.Item(1, 7).Value = ""
                                        DataGridView9.Item(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                                        DataGridView9.Item(1, 8).Value = ""
                                        DataGridView9.Item(0, 9).Value = "Прочность при растяжении провода, кН"
                                        DataGridView9.Item(1, 9).Value = ""
                                        DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                                        DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"
                                        DataGridView9.Item(1, 10).Value = ""
                                        DataGridView9.Item(1, 11).Value = ""
                                        DataGridView9.ClearSelection()
                                        DataGridView9.CurrentCell = Nothing
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                    Else
                        ' A red-marked wire gets the same blank twelve-row table as an unmatched
                        ' one.
                        DataGridView9.RowCount = 12
                        DataGridView9.Item(0, 0).Value = "Масса, кг/км"
                        DataGridView9.Item(1, 0).Value = ""
                        DataGridView9.Item(0, 1).Value = "Наружный диаметр, мм"
                        DataGridView9.Item(1, 1).Value = ""
                        DataGridView9.Item(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                        DataGridView9.Item(1, 2).Value = ""
                        DataGridView9.Item(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                        DataGridView9.Item(1, 3).Value = ""
                        DataGridView9.Item(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                        DataGridView9.Item(1, 4).Value = ""
                        DataGridView9.Item(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                        DataGridView9.Item(1, 5).Value = ""
                        DataGridView9.Item(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                        DataGridView9.Item(1, 6).Value = ""
                        DataGridView9.Item(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                        DataGridView9.Item(1, 7).Value = ""
                        DataGridView9.Item(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                        DataGridView9.Item(1, 8).Value = ""
                        DataGridView9.Item(0, 9).Value = "Прочность при растяжении провода, кН"
                        DataGridView9.Item(1, 9).Value = ""
                        DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                        DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"
                        DataGridView9.Item(1, 10).Value = ""
                        DataGridView9.Item(1, 11).Value = ""
                        DataGridView9.ClearSelection()
                        DataGridView9.CurrentCell = Nothing
                    End If
                Catch ex As Exception
                End Try
                ' The current row index is removed from both DataGridView8 and DataGridView17, so
                ' the two grids must hold the same rows in the same order.
                Dim udal As Integer = DataGridView8.CurrentRow.Index
                DataGridView8.Rows.RemoveAt(udal)
                DataGridView17.Rows.RemoveAt(udal)
                ' rr was set before removal; if it sat after the removed row it moves up by one.
                ' Example: removing row 0 sets rr = 1, which becomes 0 here and still points at
                ' the same wire.
                If rr > udal Then rr -= 1
                DataGridView8.Columns(0).HeaderText = "Провод TELREVAN (" & DataGridView8.Rows.Count & " шт.)"
                Try
                    ' Renumbers column 3 as 1..n so ordinals have no gap after removal.
                    For i = 0 To DataGridView8.RowCount - 1
                        DataGridView8.Item(3, i).Value = CStr(i + 1)
                    Next
                Catch ex As Exception
                End Try
            End If

            Try
                ' Compacts MASPROVOD over indices 0 to 100. Non-empty entries are copied in order
                ' into a fresh array and back, so the cleared slot closes and the tail becomes
                ' Nothing; for example "a","","b" becomes "a","b",Nothing. In VB string comparison
                ' Nothing equals "", so unset slots fail the first test. This also runs in the
                ' single-row case.
                Dim MASPROVOD2(100) As String
                Dim p2 As Integer = 0
                For ip = 0 To 100
                    If MASPROVOD(ip) <> "" And MASPROVOD(ip) <> Nothing Then
                        MASPROVOD2(p2) = MASPROVOD(ip)
                        p2 += 1
                    End If
                Next
                For ip = 0 To 100
                    MASPROVOD(ip) = MASPROVOD2(ip)
                Next
            Catch ex As Exception
            End Try

            ' Unless the project type is the non-standard one, the dependent combo boxes are
            ' refilled to match the new wire count.
            If ComboBox11.Text <> "НЕ ТИПОВОЙ ПРОЕКТ!" Then

                Try
                    ComboBox30.Items.Clear()
                    ComboBox31.Items.Clear()
                Catch ex As Exception
                End Try

                Try
                    For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                        ' A DataGridView3 row qualifies when column 11 equals ComboBox11's text
                        ' and column 3 equals the remaining wire count as text. Setting
                        ' SelectedIndex to 0 after each add keeps the first qualifying entry
                        ' selected.
                        If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox11.Text Then
                            If Первоначальная_База.DataGridView3.Item(3, i).Value = CStr(DataGridView8.Rows.Count) Then
                                ComboBox30.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value)
                                ComboBox31.Items.Add(Первоначальная_База.DataGridView3.Item(1, i).Value)

                                ComboBox30.SelectedIndex = 0
                                ComboBox31.SelectedIndex = 0
                            End If
                        End If
                    Next

                    Try
                        ComboBox21.Items.Clear()
                        ComboBox22.Items.Clear()
                        TextBox20.Text = ""
                        TextBox28.Text = ""

                        For i = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                            ' The first DataGridView3 row whose column 1 equals the chosen
                            ' ComboBox30 text supplies the lists. Column 4's "^" items, with "*"
                            ' shown as a space, fill ComboBox21 and ComboBox22. Column 6's first
                            ' item divided by 1000 goes to TextBox20 and TextBox28, so "12500"
                            ' becomes 12.5; CDbl parses in the current culture.
                            If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox30.Text Then
                                Dim RAZD() As String = Первоначальная_База.DataGridView3.Item(4, i).Value.ToString.Split("^")
                                Dim RAZD2() As String = Первоначальная_База.DataGridView3.Item(6, i).Value.ToString.Split("^")

                                For i2 = 0 To RAZD.Length - 1
                                    ComboBox21.Items.Add(RAZD(i2).Replace("*", " "))
                                    ComboBox22.Items.Add(RAZD(i2).Replace("*", " "))

                                    If i2 = 0 Then
                                        TextBox20.Text = CDbl(RAZD2(i2)) / 1000
                                        TextBox28.Text = CDbl(RAZD2(i2)) / 1000
                                    End If
                                Next
                                ' Split always returns at least one element, so index 0 exists
                                ' once the loop above has run.
                                ComboBox21.SelectedIndex = 0
                                ComboBox22.SelectedIndex = 0
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
        End Try

        Try

            ' KAKOI_PERV collects indices already numbered as "|id|" tokens; the delimiters keep
            ' "|1|" from matching inside "|11|".
            Dim KAKOI_PERV As String = ""
            Dim PERVLL As Integer
            ' Numbering columns (column 3 of DataGridView50, column 0 of DataGridView51) are
            ' cleared before reassignment.
            For i = 0 To DataGridView50.RowCount - 1
                DataGridView50.Item(3, i).Value = ""
            Next
            For i = 0 To DataGridView51.RowCount - 1
                DataGridView51.Item(0, i).Value = ""
            Next
            ' One pass per wire row. A record whose field 14 is "1" is numbered by its own index
            ' i. Other records are taken in descending order of field 0 (the mass value in the
            ' DataGridView9 layout), independent of i, so for them i only counts the picks
            ' remaining.
            For i = 0 To DataGridView8.RowCount - 1

                Dim MAX_PRIUOR As String = ""
                Dim MIN_LINE As Double = 0
                ' Empty slots, such as those left Nothing after compaction, are skipped.
                If MASPROVOD(i) = "" Then Continue For
                Dim DVA_STR() As String = MASPROVOD(i).Split("^")

                If DVA_STR(14) <> "1" Then


                    For id = 0 To DataGridView8.RowCount - 1
                        If MASPROVOD(id) <> "" And MASPROVOD(id) <> Nothing Then
                            Dim DVA_STR22() As String = MASPROVOD(id).Split("^")
                            ' Using ">=" means ties on field 0 go to the later index; only records
                            ' not yet in KAKOI_PERV and with field 14 other than "1" compete.
                            If CDbl(DVA_STR22(0)) >= MIN_LINE And (KAKOI_PERV.Contains("|" & id & "|") = False Or KAKOI_PERV = "") And DVA_STR22(14) <> "1" Then
                                MIN_LINE = CDbl(DVA_STR22(0))
                                MAX_PRIUOR = id
                                DVA_STR = DVA_STR22
                            End If
                        End If
                    Next

                    ' Marks the picked index so that later passes skip it.
                    KAKOI_PERV = KAKOI_PERV & "|" & MAX_PRIUOR & "|"

                Else
                    MAX_PRIUOR = i
                End If

                ' MIN_MARSH = 1000000 and PLIO_MARSH = 10000 are "nothing found" sentinels tested
                ' after the two searches below.
                Dim MIN_MARSH As Double = 1000000
                Dim MIN_MARSH_INDEX As Integer = 0
                Dim PLIO_MARSH As Integer = 10000
                If DVA_STR(14) = "1" Then
                    ' For field 14 = "1", when both grids have exactly three rows, all of
                    ' DataGridView50 gets "1" and all of DataGridView51 gets "2", regardless of
                    ' field 15. Otherwise each row whose key column equals field 15 gets the
                    ' 1-based number MAX_PRIUOR + 1.
                    If DataGridView50.RowCount = 3 And DataGridView51.RowCount = 3 Then
                        For i2 = 0 To DataGridView50.RowCount - 1
                            DataGridView50.Item(3, i2).Value = "1"
                        Next
                        For i2 = 0 To DataGridView51.RowCount - 1
                            DataGridView51.Item(0, i2).Value = "2"
                        Next
                    Else

                        For l = 0 To DataGridView50.RowCount - 1
                            If DVA_STR(15) = DataGridView50.Item(0, l).Value Then
                                DataGridView50.Item(3, l).Value = CStr(CDbl(MAX_PRIUOR) + 1)
                            End If
                        Next
                        For l = 0 To DataGridView51.RowCount - 1
                            If DVA_STR(15) = DataGridView51.Item(1, l).Value Then
                                DataGridView51.Item(0, l).Value = CStr(CDbl(MAX_PRIUOR) + 1)
                            End If
                        Next
                    End If
                Else



                    ' Otherwise the wire claims one unnumbered row whose key equals field 15. The
                    ' smallest column-1 value in DataGridView50 is found first, and a
                    ' DataGridView51 row (value in column 2) wins only if strictly smaller, since
                    ' both searches share MIN_MARSH. Example: best DataGridView50 value 30 and
                    ' DataGridView51 value 25 numbers the DataGridView51 row; with 35 the
                    ' DataGridView50 row is numbered.
                    For l = 0 To DataGridView50.RowCount - 1
                        If DataGridView50.Item(1, l).Value <> "" Then
                            If CDbl(DataGridView50.Item(1, l).Value) < MIN_MARSH And DataGridView50.Item(3, l).Value = "" And DVA_STR(15) = DataGridView50.Item(0, l).Value Then
                                MIN_MARSH = CDbl(DataGridView50.Item(1, l).Value)
                                MIN_MARSH_INDEX = l
                            End If
                        End If
                    Next

                    For l = 0 To DataGridView51.RowCount - 1
                        If DataGridView51.Item(2, l).Value <> "" Then
                            If CDbl(DataGridView51.Item(2, l).Value) < MIN_MARSH And DataGridView51.Item(0, l).Value = "" And DVA_STR(15) = DataGridView51.Item(1, l).Value Then
                                MIN_MARSH = CDbl(DataGridView51.Item(2, l).Value)
                                PLIO_MARSH = l
                            End If
                        End If
                    Next



                    If PLIO_MARSH <> 10000 Then
                        DataGridView51.Item(0, PLIO_MARSH).Value = CStr(CDbl(MAX_PRIUOR) + 1)
                    ElseIf MIN_MARSH < 1000000 Then
                        DataGridView50.Item(3, MIN_MARSH_INDEX).Value = CStr(CDbl(MAX_PRIUOR) + 1)
                    End If

                End If
            Next
            ' The numbering is all-or-nothing: if any row in either grid is still blank after
            ' every wire is processed, all numbers are cleared.
            PERVLL = 0
            For i = 0 To DataGridView50.RowCount - 1
                If DataGridView50.Item(3, i).Value = "" Then
                    PERVLL = 1
                    Exit For
                End If
            Next
            For i = 0 To DataGridView51.RowCount - 1
                If DataGridView51.Item(0, i).Value = "" Then
                    PERVLL = 1
                    Exit For
                End If
            Next
            If PERVLL = 1 Then
                For i = 0 To DataGridView50.RowCount - 1
                    DataGridView50.Item(3, i).Value = ""
                Next
                For i = 0 To DataGridView51.RowCount - 1
                    DataGridView51.Item(0, i).Value = ""
                Next
            End If
        Catch ex As Exception
        End Try
        Try
            ' PROEKT 1 and 2 each set column 1 of rows 1 and 4 in DataGridView14 according to
            ' whether one wire or more remains. For example, PROEKT 1 with two wires gives "1" and
            ' "1,2". Values are strings with a comma decimal separator.
            If PROEKT = 1 Then
                If DataGridView8.RowCount = 1 Then
                    DataGridView14.Item(1, 1).Value = "0,8"
                    DataGridView14.Item(1, 4).Value = "0,8"
                Else
                    DataGridView14.Item(1, 1).Value = "1"
                    DataGridView14.Item(1, 4).Value = "1,2"
                End If
            End If
            If PROEKT = 2 Then
                If DataGridView8.RowCount = 1 Then
                    DataGridView14.Item(1, 1).Value = "1"
                    DataGridView14.Item(1, 4).Value = "1"
                Else
                    DataGridView14.Item(1, 1).Value = "1,1"
                    DataGridView14.Item(1, 4).Value = "1,3"
                End If
            End If
            If PROEKT = 3 Then
                ' For PROEKT 3 the type of the wire at rr decides: names containing TELREVAN-1, TELREVAN-2
                ' or TELREVAN-4 take the PROEKT 1 values, all others the PROEKT 2 values.
                If DataGridView8.Item(0, rr).Value.ToString.Contains("TELREVAN-1") Or DataGridView8.Item(0, rr).Value.ToString.Contains("TELREVAN-2") Or DataGridView8.Item(0, rr).Value.ToString.Contains("TELREVAN-4") Then
                    If DataGridView8.RowCount = 1 Then
                        DataGridView14.Item(1, 1).Value = "0,8"
                        DataGridView14.Item(1, 4).Value = "0,8"
                    Else
                        DataGridView14.Item(1, 1).Value = "1"
                        DataGridView14.Item(1, 4).Value = "1,2"
                    End If
                Else
                    If DataGridView8.RowCount = 1 Then
                        DataGridView14.Item(1, 1).Value = "1"
                        DataGridView14.Item(1, 4).Value = "1"
                    Else
                        DataGridView14.Item(1, 1).Value = "1,1"
                        DataGridView14.Item(1, 4).Value = "1,3"
                    End If
                End If
            End If

        Catch ex As Exception
        End Try

        Try

            ' Resets the check state so that results for the old wire set are not shown. REZKOF
            ' goes to 0, the result buttons are hidden, the result labels return to " = ", Label63
            ' goes back to the black "run the check" prompt, and the indicator pictures are
            ' hidden.
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False

            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "
                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch ex As Exception
            End Try

            Try
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch ex As Exception
            End Try

            Try
                ' Obnovlenie is called last, after every grid reflects the removal; any exception
                ' it raises is swallowed.
                Obnovlenie()
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try

    End Sub


End Class
