' Reacts to an edit in DataGridView8 by making row rr the only ticked row in column 2. For a named
' row that is not marked red, it looks the name up in Первоначальная_База.DataGridView5 and fills
' the 12-row property table DataGridView9. From strength and section it derives two stress values,
' or it takes a tension from a Первоначальная_База.DataGridView1 rule chosen by ComboBox11 and the
' row count of DataGridView8. The row's values are stored as a 16-field "^"-joined record in
' MASPROVOD(rr), and all MASPROVOD records are then used to redistribute 1-based row numbers into
' the slot columns of DataGridView50 and DataGridView51 before PODBOR runs. Whatever happened
' earlier, the result labels, pictures and toolbar buttons are then reset and Obnovlenie is
' called, with each stage wrapped in an empty Try/Catch so a failure abandons only that stage.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The target cell comes from the form fields colum and rr, not from e. The lookup acts only
    ''' when colum is 0, while the reset block at the end runs for any edit.
    ''' </summary>
    Private Sub DataGridView8_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView8.CurrentCellDirtyStateChanged
        Try
            ' Clears the highlight and the current cell before the rows are rewritten below.
            DataGridView8.ClearSelection()
            DataGridView8.CurrentCell = Nothing
            ' Column 2 behaves like a radio button: every row is unticked, then only row rr is
            ' ticked. An empty name in column 0 leaves the ticks as they are, and VB string
            ' comparison treats a Nothing value as equal to "".
            If colum = 0 And DataGridView8.Rows(rr).Cells(0).Value <> "" Then
                Try
                    For i = 0 To DataGridView8.RowCount - 1
                        DataGridView8.Rows(i).Cells(2).Value = False
                    Next
                    DataGridView8.Rows(rr).Cells(2).Value = True
                Catch ex As Exception
                End Try
            End If
            ' Repeats the name test and also requires the tick, so the lookup below runs only when
            ' the tick assignment above took effect.
            If colum = 0 And DataGridView8.Rows(rr).Cells(0).Value <> "" And DataGridView8.Rows(rr).Cells(2).Value = True Then
                Try
                    Try
                        ' Returns to the first tab and clears grids 11, 12 and 15, the picture,
                        ' the trackbar and its companion controls, so nothing from the earlier
                        ' choice stays visible for the new row.
                        TabControl4.SelectedIndex = 0
                        Try
                            DataGridView11.Rows.Clear()
                            DataGridView12.Rows.Clear()
                            DataGridView15.Rows.Clear()
                            PictureBox1.Image = Nothing
                            TrackBar1.Visible = False
                            TextBox35.Visible = False
                            TextBox36.Visible = False
                            Button7.Visible = False
                            DataGridView16.Visible = False
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                    ' DataGridView9 is emptied before every fill; each path below that fills it
                    ' rebuilds it to 12 rows.
                    DataGridView9.Rows.Clear()
                    ' A red background on column 1 of row rr skips the lookup and gives the blank
                    ' 12-row template in the Else branch.
                    If DataGridView8(1, rr).Style.BackColor <> Color.Red Then
                        ' Linear search by name: column 1 & " " & column 2 of DataGridView5 must
                        ' equal the text in column 0 of row rr exactly, so "A" and "B" match "A
                        ' B". The first matching row is used, and Exit For ends the search.
                        For j = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            Try
                                If Первоначальная_База.DataGridView5(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5(2, j).Value.ToString = DataGridView8(0, rr).Value Then
                                    Try

                                        ' DataGridView14 rows 1 and 4 depend on PROEKT and on
                                        ' whether DataGridView8 has one row or several. The values
                                        ' are text with a comma decimal separator. PROEKT 3 uses
                                        ' the PROEKT 1 values for TELREVAN-1, TELREVAN-2 and TELREVAN-4 and the
                                        ' PROEKT 2 values otherwise. Any other PROEKT leaves the
                                        ' cells unchanged.
                                        If PROEKT = 1 Then
                                            If DataGridView8.RowCount = 1 Then
                                                DataGridView14(1, 1).Value = "0,8"
                                                DataGridView14(1, 4).Value = "0,8"
                                            Else
                                                DataGridView14(1, 1).Value = "1"
                                                DataGridView14(1, 4).Value = "1,2"
                                            End If

                                        End If
                                        If PROEKT = 2 Then
                                            If DataGridView8.RowCount = 1 Then
                                                DataGridView14(1, 1).Value = "1"
                                                DataGridView14(1, 4).Value = "1"
                                            Else
                                                DataGridView14(1, 1).Value = "1,1"
                                                DataGridView14(1, 4).Value = "1,3"
                                            End If

                                        End If
                                        If PROEKT = 3 Then
                                            If DataGridView8(0, rr).Value.ToString.Contains("TELREVAN-1") = True Or DataGridView8(0, rr).Value.ToString.Contains("TELREVAN-2") = True Or DataGridView8(0, rr).Value.ToString.Contains("TELREVAN-4") = True Then
                                                If DataGridView8.RowCount = 1 Then
                                                    DataGridView14(1, 1).Value = "0,8"
                                                    DataGridView14(1, 4).Value = "0,8"
                                                Else
                                                    DataGridView14(1, 1).Value = "1"
                                                    DataGridView14(1, 4).Value = "1,2"
                                                End If
                                            Else
                                                If DataGridView8.RowCount = 1 Then
                                                    DataGridView14(1, 1).Value = "1"
                                                    DataGridView14(1, 4).Value = "1"
                                                Else
                                                    DataGridView14(1, 1).Value = "1,1"
                                                    DataGridView14(1, 4).Value = "1,3"
                                                End If
                                            End If

                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' Rows 0–9 pair a caption in column 0 with a value from
                                    ' DataGridView5 row j, taken from columns 4, 3, 11, 15, 18,
                                    ' 19, 20, 23, 24 and 8 in that order. Rows 10 and 11 get their
                                    ' captions here and their values from the stress calculation
                                    ' or the tension rule below.
                                    DataGridView9.RowCount = 12
                                    DataGridView9(0, 0).Value = "Масса, кг/км"
                                    DataGridView9(1, 0).Value = Первоначальная_База.DataGridView5(4, j).Value
                                    DataGridView9(0, 1).Value = "Наружный диаметр, мм"
                                    DataGridView9(1, 1).Value = Первоначальная_База.DataGridView5(3, j).Value
                                    DataGridView9(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                                    If DataGridView8(0, rr).Value.ToString.Contains("TELREVAN-4") = True Then

                                        ' The TELREVAN-4 section from column 11 is multiplied by 4, so
                                        ' 16 becomes "64".
                                        DataGridView9(1, 2).Value = CStr(CDbl(Первоначальная_База.DataGridView5(11, j).Value) * 4)
                                    Else
                                        DataGridView9(1, 2).Value = Первоначальная_База.DataGridView5(11, j).Value
                                    End If
                                    DataGridView9(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                                    DataGridView9(1, 3).Value = Первоначальная_База.DataGridView5(15, j).Value
                                    DataGridView9(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                                    DataGridView9(1, 4).Value = Первоначальная_База.DataGridView5(18, j).Value
                                    DataGridView9(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                                    DataGridView9(1, 5).Value = Первоначальная_База.DataGridView5(19, j).Value
                                    DataGridView9(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                                    DataGridView9(1, 6).Value = Первоначальная_База.DataGridView5(20, j).Value
                                    DataGridView9(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                                    DataGridView9(1, 7).Value = Первоначальная_База.DataGridView5(23, j).Value
                                    DataGridView9(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                                    DataGridView9(1, 8).Value = Первоначальная_База.DataGridView5(24, j).Value
                                    DataGridView9(0, 9).Value = "Прочность при растяжении провода, кН"
                                    DataGridView9(1, 9).Value = Первоначальная_База.DataGridView5(8, j).Value

                                    DataGridView9(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                                    DataGridView9(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"

                                    ' NN is the section used as divisor: row 3 (DataGridView5
                                    ' column 15) when filled, otherwise row 2 (column 11, already
                                    ' ×4 for TELREVAN-4). Dots become commas before the implicit
                                    ' conversion to Double, so "70.5" and "70,5" both give 70.5
                                    ' under a culture with a comma separator. If both rows are
                                    ' empty, NN stays 0.
                                    Dim NN As Double = 0
                                    If DataGridView9(1, 3).Value <> "" Then
                                        NN = DataGridView9(1, 3).Value.ToString.Replace(".", ",")
                                    Else
                                        If DataGridView9(1, 2).Value <> "" Then
                                            NN = DataGridView9(1, 2).Value.ToString.Replace(".", ",")
                                        End If
                                    End If
                                    Dim tyazsila As Double = 0
                                    Dim Gmax As Double = 0
                                    Dim Gmaxr As Double = 0
                                    Dim Gtmin As Double = 0
                                    ' flagZ becomes 1 only when a tension rule from DataGridView1
                                    ' matches the row count, and it then stops the stress
                                    ' calculation after the loop.
                                    Dim flagZ As Byte = 0
                                    ' Finds the first row of Первоначальная_База.DataGridView1
                                    ' whose column 1 equals ComboBox11's selection. If none
                                    ' matches, only the calculation after the loop can fill rows
                                    ' 10 and 11.
                                    For i = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                        If Первоначальная_База.DataGridView1(1, i).Value = ComboBox11.SelectedItem Then
                                            ' An empty column 4 means the stresses are computed
                                            ' from strength and section.
                                            If Первоначальная_База.DataGridView1(4, i).Value = "" Then
                                                If DataGridView9(1, 9).Value <> "" Then
                                                    ' Strength in kN times 1000 gives newtons, and
                                                    ' dividing by mm² gives N/mm², i.e. MPa. For
                                                    ' example, 20 kN over NN = 50 gives Gmaxr 400, Gmax
                                                    ' 0.4 × 400 = 160 and Gtmin 0.3 × 400 = 120.
                                                    tyazsila = CDbl(DataGridView9(1, 9).Value) * 1000
                                                    ' With NN = 0 this Double division yields infinity
                                                    ' rather than throwing.
                                                    Gmaxr = tyazsila / NN
                                                    ' A name containing "АС" fixes Gmaxr at 300,
                                                    ' whatever the division gave.
                                                    If DataGridView8(0, rr).Value.ToString.Contains("АС") = True Then Gmaxr = 300
                                                    If DataGridView8(0, rr).Value.ToString.Contains("TELREVAN-3") = True Then
                                                        Gmax = 0.4 * Gmaxr
                                                    Else
                                                        ' Sections of 120 mm² and above use the 0.45 factor;
                                                        ' TELREVAN-3 always uses 0.4.
                                                        If NN < 120 Then Gmax = 0.4 * Gmaxr Else Gmax = 0.45 * Gmaxr
                                                    End If
                                                    ' Gtmin uses the 0.3 factor for every name and
                                                    ' section.
                                                    Gtmin = 0.3 * Gmaxr
                                                    ' Format with "0.00" renders two decimals using the
                                                    ' current culture's decimal separator.
                                                    DataGridView9(1, 10).Value = Format((Gmax), "0.00")
                                                    DataGridView9(1, 11).Value = Format((Gtmin), "0.00")
                                                End If
                                            Else
                                                Try
                                                    ' Column 4 holds rules separated by "^", each
                                                    ' written as "count*tension". The first rule whose
                                                    ' count equals DataGridView8.RowCount wins, so
                                                    ' "1*5000^3*7000" with three rows gives "7000". Row
                                                    ' 10 then shows that tension under a new caption,
                                                    ' and row 11 is blanked.
                                                    Dim mas() As String = Первоначальная_База.DataGridView1(4, i).Value.ToString.Split("^")
                                                    Dim vezde_tyaz = ""
                                                    For m = 0 To mas.Length - 1
                                                        Dim mas1() As String = mas(m).Split("*")

                                                        ' The comparison is textual, so a count written as
                                                        ' "03" does not match 3.
                                                        If CStr(DataGridView8.RowCount) = mas1(0) Then
                                                            DataGridView9(0, 10).Value = "Максимальное тяжение провода, Н"
                                                            DataGridView9(0, 11).Value = "---//---"
                                                            DataGridView9(1, 10).Value = mas1(1)
                                                            DataGridView9(1, 11).Value = ""
                                                            vezde_tyaz = mas1(1)
                                                            flagZ = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' When a rule matched, every existing MASPROVOD
                                                    ' record gets the same tension in field 10 and an
                                                    ' empty field 11, while fields 0–9 and 12–15 are
                                                    ' kept. A record with fewer than 16 fields throws on
                                                    ' indexing and is left unchanged by the empty Catch.
                                                    If flagZ = 1 Then
                                                        For m = 0 To DataGridView8.RowCount - 1
                                                            Try
                                                                Dim ma() As String = MASPROVOD(m).Split("^")
                                                                MASPROVOD(m) = ma(0) & "^" & ma(1) & "^" & ma(2) & "^" & ma(3) & "^" & ma(4) & "^" & ma(5) & "^" & ma(6) & "^" & ma(7) + "^" & ma(8) & "^" & ma(9) & "^" & vezde_tyaz & "^" & "^" & ma(12) & "^" & ma(13) & "^" & ma(14) & "^" & ma(15)
                                                            Catch ex As Exception
                                                            End Try
                                                        Next
                                                    End If
                                                Catch ex As Exception
                                                End Try

                                            End If
                                            ' Only the first matching DataGridView1 row is
                                            ' considered.
                                            Exit For
                                        End If
                                    Next
                                    ' Runs when no tension rule applied: either no DataGridView1
                                    ' row matched, or its rule list had no entry for the current
                                    ' row count. When the empty-column-4 branch already ran, this
                                    ' repeats the same calculation on the same inputs, so the
                                    ' shown values do not change.
                                    If (DataGridView9(1, 9).Value <> "" And flagZ = 0) Then

                                        tyazsila = CDbl(DataGridView9(1, 9).Value) * 1000
                                        Gmaxr = tyazsila / NN
                                        If DataGridView8(0, rr).Value.ToString.Contains("АС") = True Then Gmaxr = 300
                                        If DataGridView8(0, rr).Value.ToString.Contains("TELREVAN-3") = True Then
                                            Gmax = 0.4 * Gmaxr
                                        Else
                                            If NN < 120 Then Gmax = 0.4 * Gmaxr Else Gmax = 0.45 * Gmaxr
                                        End If
                                        Gtmin = 0.3 * Gmaxr
                                        DataGridView9(1, 10).Value = Format((Gmax), "0.00")
                                        DataGridView9(1, 11).Value = Format((Gtmin), "0.00")
                                    End If
                                    Try


                                        ' MASPROVOD(rr) becomes a 16-field "^" record. Fields 0–11
                                        ' are column 1 of DataGridView9 rows 0–11, fields 12 and
                                        ' 13 are empty, field 14 is DataGridView5 column 21 and
                                        ' field 15 is column 1. The loop below reads field 0 as
                                        ' mass, field 14 as a marker compared with "1", and field
                                        ' 15 as the key into DataGridView50 and DataGridView51. If
                                        ' building the record throws, the previous record stays.
                                        MASPROVOD(rr) = DataGridView9(1, 0).Value + "^" + DataGridView9(1, 1).Value + "^" + DataGridView9(1, 2).Value + "^" + DataGridView9(1, 3).Value + "^" + DataGridView9(1, 4).Value + "^" + DataGridView9(1, 5).Value + "^" + DataGridView9(1, 6).Value + "^" + DataGridView9(1, 7).Value + "^" + DataGridView9(1, 8).Value + "^" + DataGridView9(1, 9).Value + "^" + DataGridView9(1, 10).Value + "^" + DataGridView9(1, 11).Value + "^" + "" + "^" + "" + "^" + Первоначальная_База.DataGridView5(21, j).Value + "^" + Первоначальная_База.DataGridView5(1, j).Value
                                    Catch ex As Exception
                                    End Try

                                    DataGridView9.ClearSelection()
                                    DataGridView9.CurrentCell = Nothing
                                    ' Rebuilds the slot numbers from scratch: column 3 of
                                    ' DataGridView50 and column 0 of DataGridView51 are emptied,
                                    ' then each non-empty MASPROVOD record writes its 1-based
                                    ' DataGridView8 row number into them.
                                    Try
                                        ' Старое_наименование collects already placed indexes as
                                        ' "|i|" tokens, such as "|2||0|", so the mass ordering
                                        ' picks each record once.
                                        Dim Старое_наименование As String = ""
                                        For i = 0 To DataGridView50.RowCount - 1
                                            DataGridView50(3, i).Value = ""
                                        Next
                                        For i = 0 To DataGridView51.RowCount - 1
                                            DataGridView51(0, i).Value = ""
                                        Next
                                        ' There is one pass per DataGridView8 row, but which
                                        ' record a pass handles depends on the branch below, not
                                        ' on i alone.
                                        For i = 0 To DataGridView8.RowCount - 1
                                            If MASPROVOD(i) = "" Or MASPROVOD(i) = Nothing Then Continue For
                                            Dim number_opori As String = ""
                                            Dim max_mass As Double = 0
                                            Dim ma() As String = MASPROVOD(i).Split("^")
                                            ' For an unmarked record, the pass instead takes the
                                            ' heaviest unmarked record not yet placed, so records
                                            ' are placed in descending order of field 0. With >=,
                                            ' equal masses go to the later index: masses 300, 500,
                                            ' 500 at indexes 0, 1, 2 are placed in the order 2, 1,
                                            ' 0.
                                            If ma(14) <> "1" Then
                                                For j2 = 0 To DataGridView8.RowCount - 1
                                                    If MASPROVOD(j2) <> "" And MASPROVOD(j2) <> Nothing Then
                                                        Dim ma1() As String = MASPROVOD(j2).Split("^")

                                                        ' ma1(0) is text compared with a Double, so it is
                                                        ' converted to a number before the comparison.
                                                        If (ma1(0) >= max_mass And (Not Старое_наименование.Contains("|" & j2 & "|") Or Старое_наименование = "")) And ma1(14) <> "1" Then

                                                            max_mass = ma1(0)
                                                            number_opori = j2

                                                            ma = ma1
                                                        End If
                                                    End If
                                                Next
                                                Старое_наименование = Старое_наименование & "|" & number_opori & "|"

                                            Else
                                                ' A record marked "1" in field 14 is placed under
                                                ' its own index i and is not added to
                                                ' Старое_наименование.
                                                number_opori = i

                                            End If
                                            ' max holds the best value so far and is shared by
                                            ' both scans below; minW and minW1 start at sentinel
                                            ' values meaning no candidate.
                                            Dim max As Double = 1000000
                                            Dim minW As Integer = -1
                                            Dim minW1 As Integer = 10000
                                            If ma(14) = "1" Then
                                                ' When both grids have exactly three rows, a marked
                                                ' record fills every slot, DataGridView50 with "1"
                                                ' and DataGridView51 with "2", whatever its own
                                                ' index. Otherwise it writes i + 1 into each row
                                                ' whose key matches field 15, overwriting any number
                                                ' already there.
                                                If DataGridView50.RowCount = 3 And DataGridView51.RowCount = 3 Then
                                                    For p1 = 0 To DataGridView50.RowCount - 1
                                                        DataGridView50(3, p1).Value = "1"
                                                    Next
                                                    For p1 = 0 To DataGridView51.RowCount - 1
                                                        DataGridView51(0, p1).Value = "2"
                                                    Next
                                                Else
                                                    For p1 = 0 To DataGridView50.RowCount - 1
                                                        If ma(15) = DataGridView50(0, p1).Value Then
                                                            DataGridView50(3, p1).Value = (CDbl(number_opori) + 1).ToString
                                                        End If
                                                    Next
                                                    For p4 = 0 To DataGridView51.RowCount - 1

                                                        If ma(15) = DataGridView51(1, p4).Value Then
                                                            DataGridView51(0, p4).Value = (CDbl(number_opori) + 1).ToString
                                                        End If
                                                    Next
                                                End If
                                            Else

                                                ' Picks the free DataGridView50 row (column 3 empty)
                                                ' whose key in column 0 equals field 15 and whose
                                                ' numeric column 1 is smallest; rows with a blank
                                                ' column 1 are skipped.
                                                For p1 = 0 To DataGridView50.RowCount - 1
                                                    If DataGridView50(1, p1).Value <> "" Then
                                                        If CDbl(DataGridView50(1, p1).Value) < max And DataGridView50(3, p1).Value = "" And ma(15) = DataGridView50(0, p1).Value Then
                                                            max = CDbl(DataGridView50(1, p1).Value)
                                                            minW = p1

                                                        End If
                                                    End If

                                                Next
                                                ' The DataGridView51 scan continues from the
                                                ' DataGridView50 minimum, so a DataGridView51 row
                                                ' wins only when its column 2 is strictly smaller.
                                                ' For example, DataGridView50 values 5 and 3 leave
                                                ' max at 3; a DataGridView51 value of 4 loses and 2
                                                ' wins. Ties stay with the earlier row and with
                                                ' DataGridView50.
                                                For p4 = 0 To DataGridView51.RowCount - 1
                                                    If DataGridView51(2, p4).Value <> "" Then
                                                        If CDbl(DataGridView51(2, p4).Value) < max And DataGridView51(0, p4).Value = "" And ma(15) = DataGridView51(1, p4).Value Then
                                                            max = CDbl(DataGridView51(2, p4).Value)

                                                            minW1 = p4
                                                        End If
                                                    End If

                                                Next
                                                ' 10000 marks that DataGridView51 gave no candidate.
                                                ' If neither grid had one, minW is still -1 and no
                                                ' slot receives the number.
                                                If minW1 <> 10000 Then
                                                    ' The winning slot gets number_opori + 1, the
                                                    ' 1-based DataGridView8 row number, so index 2
                                                    ' writes "3".
                                                    DataGridView51(0, minW1).Value = (CDbl(number_opori) + 1).ToString
                                                ElseIf minW <> -1 Then
                                                    DataGridView50(3, minW).Value = (CDbl(number_opori) + 1).ToString
                                                End If
                                            End If

                                        Next
                                        ' RR2 flags any slot left empty in either grid. In that
                                        ' case all slots are cleared, so the grids end up either
                                        ' fully numbered or fully empty.
                                        Dim RR2 As Byte = 0
                                        For p1 = 0 To DataGridView50.RowCount - 1
                                            If DataGridView50(3, p1).Value = "" Then
                                                RR2 = 1
                                                Exit For
                                            End If
                                        Next
                                        For p1 = 0 To DataGridView51.RowCount - 1
                                            If DataGridView51(0, p1).Value = "" Then
                                                RR2 = 1
                                                Exit For
                                            End If
                                        Next
                                        If RR2 = 1 Then
                                            For p1 = 0 To DataGridView50.RowCount - 1

                                                DataGridView50(3, p1).Value = ""

                                            Next
                                            For p1 = 0 To DataGridView51.RowCount - 1
                                                DataGridView51(0, p1).Value = ""

                                            Next
                                        End If

                                    Catch ex As Exception
                                    End Try
                                    ' PODBOR runs after each successful match, with DataGridView9,
                                    ' MASPROVOD and the slot grids already updated; Exit For then
                                    ' ends the search over DataGridView5.
                                    PODBOR()
                                    Exit For
                                End If
                            Catch ex As Exception
                            End Try

                            ' Reached for the last DataGridView5 row only when that row did not
                            ' match, meaning no row matched; the table then shows captions with
                            ' empty values. An empty DataGridView5 never enters the loop and
                            ' leaves DataGridView9 with no rows.
                            If j = Первоначальная_База.DataGridView5.Rows.Count - 1 And Первоначальная_База.DataGridView5(1, j).Value.ToString & " " & Первоначальная_База.DataGridView5(2, j).Value.ToString <> DataGridView8(0, rr).Value Then
                                DataGridView9.RowCount = 12
                                DataGridView9(0, 0).Value = "Масса, кг/км"
                                DataGridView9(1, 0).Value = ""
                                DataGridView9(0, 1).Value = "Наружный диаметр, мм"
                                DataGridView9(1, 1).Value = ""
                                DataGridView9(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                                DataGridView9(1, 2).Value = ""
                                DataGridView9(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                                DataGridView9(1, 3).Value = ""
                                DataGridView9(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                                DataGridView9(1, 4).Value = ""
                                DataGridView9(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                                DataGridView9(1, 5).Value = ""
                                DataGridView9(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                                DataGridView9(1, 6).Value = ""
                                DataGridView9(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                                DataGridView9(1, 7).Value = ""
                                DataGridView9(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                                DataGridView9(1, 8).Value = ""
                                DataGridView9(0, 9).Value = "Прочность при растяжении провода, кН"
                                DataGridView9(1, 9).Value = ""

                                DataGridView9(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                                DataGridView9(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"

                                DataGridView9(1, 10).Value = ""
                                DataGridView9(1, 11).Value = ""
                                DataGridView9.ClearSelection()
                                DataGridView9.CurrentCell = Nothing
                            End If
                        Next
                        Try

                            ' Row rr of DataGridView17 gets the new name in column 0 and columns
                            ' 1–11 emptied, dropping results tied to the previous choice, whether
                            ' or not the name was found.
                            DataGridView17(0, rr).Value = DataGridView8(0, rr).Value
                            DataGridView17(1, rr).Value = ""
                            DataGridView17(2, rr).Value = ""
                            DataGridView17(3, rr).Value = ""
                            DataGridView17(4, rr).Value = ""
                            DataGridView17(5, rr).Value = ""
                            DataGridView17(6, rr).Value = ""
                            DataGridView17(7, rr).Value = ""
                            DataGridView17(8, rr).Value = ""
                            DataGridView17(9, rr).Value = ""
                            DataGridView17(10, rr).Value = ""
                            DataGridView17(11, rr).Value = ""
                        Catch ex As Exception
                        End Try
                    Else
                        ' Red rows get the same blank template as an unmatched name, but
                        ' DataGridView17 is not touched.
                        DataGridView9.RowCount = 12
                        DataGridView9(0, 0).Value = "Масса, кг/км"
                        DataGridView9(1, 0).Value = ""
                        DataGridView9(0, 1).Value = "Наружный диаметр, мм"
                        DataGridView9(1, 1).Value = ""
                        DataGridView9(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                        DataGridView9(1, 2).Value = ""
                        DataGridView9(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                        DataGridView9(1, 3).Value = ""
                        DataGridView9(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                        DataGridView9(1, 4).Value = ""
                        DataGridView9(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                        DataGridView9(1, 5).Value = ""
                        DataGridView9(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                        DataGridView9(1, 6).Value = ""
                        DataGridView9(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                        DataGridView9(1, 7).Value = ""
                        DataGridView9(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                        DataGridView9(1, 8).Value = ""
                        DataGridView9(0, 9).Value = "Прочность при растяжении провода, кН"
                        DataGridView9(1, 9).Value = ""

                        DataGridView9(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                        DataGridView9(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"

                        DataGridView9(1, 10).Value = ""
                        DataGridView9(1, 11).Value = ""
                        DataGridView9.ClearSelection()
                        DataGridView9.CurrentCell = Nothing
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try

        ' This block runs after every dirty-state change, including edits outside column 0 and
        ' cases where the lookup was skipped or failed.
        Try
            ' REZKOF returns to 0 and the toolbar buttons are hidden, so results of an earlier
            ' check are not offered for the new state.
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                ' Every result label returns to " = " and Label63 to its black prompt text, so a
                ' new check is needed before results appear again.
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
                ' Hides the eight indicator pictures left from the previous check.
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
                ' Obnovlenie is called last, after all the resets above, and any exception it
                ' raises is swallowed.
                Obnovlenie()
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub
End Class
