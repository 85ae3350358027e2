' Handles the choice of a wire row in DataGridView8. It makes that row the only checked one,
' clears the dependent views and finds the wire in Первоначальная_База.DataGridView5 by joining
' columns 1 and 2 with a space. It fills the twelve-row property table DataGridView9, then works
' out either allowable stresses or a fixed maximum tension from the DataGridView1 row picked by
' ComboBox11. It stores the wire as a 16-field "^"-joined record in MASPROVOD(rr), which the slot
' assignment in DataGridView50 and DataGridView51 reads back. Empty Catch blocks let later steps
' run after a failure, and the method ends by clearing earlier check results and calling
' Obnovlenie.
Partial Public Class Form2
    Inherits Form

    Sub IZMPROVOD()
        Try
            ' The state shared with the rest of the form is colum, rr, MASPROVOD and REZKOF. The
            ' work only happens when the change is in column 0 of row rr and that row's name cell
            ' is not empty.
            DataGridView8.ClearSelection()
            ' Raised by the commit of an edit, the grid cannot leave the cell from here (.NET
            ' refuses the reentrant call, Mono would lose the cell), so the cell is left only after.
            If Not DataGridView8.IsCurrentCellInEditMode Then DataGridView8.CurrentCell = Nothing
            ' Column 2 works like a radio button. Every row is unchecked first, then only row rr
            ' is checked, so at most one wire is selected at a time. If an index is out of range,
            ' the empty Catch leaves the boxes partly reset.
            If colum = 0 And DataGridView8.Rows(rr).Cells(0).Value <> "" Then
                Try
                    For i = 0 To DataGridView8.RowCount - 1
                        DataGridView8.Rows(i).Cells(2).Value = False
                    Next
                    ' This check must come before the test below, which reads column 2 of row rr
                    ' again and only continues when it is True.
                    DataGridView8.Rows(rr).Cells(2).Value = True
                Catch ex As Exception

                End Try
            End If
            ' This repeats the first condition and adds that the checkbox really became True. If
            ' the loop above failed before that assignment, nothing below runs.
            If colum = 0 And DataGridView8.Rows(rr).Cells(0).Value <> "" And DataGridView8.Rows(rr).Cells(2).Value = True Then
                Try
                    'КОЛИЧЕСТВО ПРОВОДОВ
                    Try
                        ' The view switches to the first tab, and the three grids and the picture
                        ' that show earlier results for the old wire are cleared. The extra
                        ' controls are hidden until a new calculation shows them again.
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
                    'END
                    DataGridView9.Rows.Clear()
                    ' A red name cell skips the catalog lookup completely and goes to the Else
                    ' branch, which shows only the labels with empty values.
                    If DataGridView8.Item(1, rr).Style.BackColor <> Color.Red Then
                        ' Each catalog row is tried in its own Try. A row with a null cell throws
                        ' on ToString, is skipped, and the search goes on with the next row.
                        For i = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                            Try
                                ' The match is exact text: column 1, one space, then column 2 must
                                ' equal the name in column 0 of row rr. With column 1 "A" and
                                ' column 2 "50", the name must be "A 50".
                                If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i).Value.ToString = DataGridView8.Item(0, rr).Value Then
                                    ' Setting RowCount to 12 gives the fixed layout that the rest
                                    ' of the method reads by row index. Row 2 is the conductor
                                    ' section, row 3 the neutral carrier, row 9 the strength, and
                                    ' rows 10 and 11 the results.
                                    DataGridView9.RowCount = 12
                                    DataGridView9.Item(0, 0).Value = "Масса, кг/км"
                                    DataGridView9.Item(1, 0).Value = Первоначальная_База.DataGridView5.Item(4, i).Value
                                    DataGridView9.Item(0, 1).Value = "Наружный диаметр, мм"
                                    DataGridView9.Item(1, 1).Value = Первоначальная_База.DataGridView5.Item(3, i).Value
                                    DataGridView9.Item(0, 2).Value = "Сечение токопроводящей жилы, мм²"
                                    If DataGridView8.Item(0, rr).Value.ToString.Contains("TELREVAN-4") Then
                                        ' For TELREVAN-4 the value in column 11 is multiplied by four,
                                        ' so 16 becomes "64". CStr formats the number by the
                                        ' current culture.
                                        DataGridView9.Item(1, 2).Value = CStr(CDbl(Первоначальная_База.DataGridView5.Item(11, i).Value) * 4)
                                    Else
                                        DataGridView9.Item(1, 2).Value = Первоначальная_База.DataGridView5.Item(11, i).Value
                                    End If
                                    ' Column 15 may be empty. When it is, the ASM step below falls
                                    ' back to the conductor section in row 2.
                                    DataGridView9.Item(0, 3).Value = "Сечение нулевой несущей жилы жилы, мм²"
                                    DataGridView9.Item(1, 3).Value = Первоначальная_База.DataGridView5.Item(15, i).Value
                                    DataGridView9.Item(0, 4).Value = "Минимальная температура эксплуатации, гр.С"
                                    DataGridView9.Item(1, 4).Value = Первоначальная_База.DataGridView5.Item(18, i).Value
                                    DataGridView9.Item(0, 5).Value = "Максимальная температура эксплуатации, гр.С"
                                    DataGridView9.Item(1, 5).Value = Первоначальная_База.DataGridView5.Item(19, i).Value
                                    DataGridView9.Item(0, 6).Value = "Минимально допустимая температура монтажа, гр.С"
                                    DataGridView9.Item(1, 6).Value = Первоначальная_База.DataGridView5.Item(20, i).Value
                                    DataGridView9.Item(0, 7).Value = "Модуль упругости, Н/мм² (ПУЭ т.2.5.8)"
                                    DataGridView9.Item(1, 7).Value = Первоначальная_База.DataGridView5.Item(23, i).Value
                                    DataGridView9.Item(0, 8).Value = "Температурный коэффициент линейного удлинения, гр.-1 (ПУЭ т.2.5.8)"
                                    DataGridView9.Item(1, 8).Value = Первоначальная_База.DataGridView5.Item(24, i).Value
                                    DataGridView9.Item(0, 9).Value = "Прочность при растяжении провода, кН"
                                    DataGridView9.Item(1, 9).Value = Первоначальная_База.DataGridView5.Item(8, i).Value
                                    DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
                                    DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"

                                    'GMAX

                                    Dim ASM As Double = 0
                                    ' ASM is the neutral carrier section if given, otherwise the
                                    ' conductor section, which for TELREVAN-4 is already multiplied.
                                    ' Points become commas because the implicit conversion to
                                    ' Double follows the current culture, which must use a comma
                                    ' separator for this to read correctly. If both sections are
                                    ' empty, ASM stays 0 and the Double division below gives
                                    ' infinity rather than an error.
                                    If DataGridView9.Item(1, 3).Value <> "" Then
                                        ASM = DataGridView9.Item(1, 3).Value.ToString.Replace(".", ",")
                                    Else
                                        If DataGridView9.Item(1, 2).Value <> "" Then
                                            ASM = DataGridView9.Item(1, 2).Value.ToString.Replace(".", ",")
                                        End If
                                    End If
                                    Dim PNP As Double = 0
                                    Dim DEN As Double = 0
                                    Dim GMAX As Double = 0
                                    Dim GSRED As Double = 0
                                    Dim PROV As Integer = 0
                                    ' This finds the first DataGridView1 row whose column 1 equals
                                    ' the ComboBox11 selection. Column 4 of that row decides
                                    ' between computing stresses and using a fixed maximum
                                    ' tension.
                                    For ss = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                                        If Первоначальная_База.DataGridView1.Item(1, ss).Value = ComboBox11.SelectedItem Then
                                            ' When column 4 is empty, the allowable stresses come
                                            ' from the breaking strength divided by the section.
                                            If Первоначальная_База.DataGridView1.Item(4, ss).Value = "" Then
                                                If DataGridView9.Item(1, 9).Value <> "" Then
                                                    'Прочность при растяжении провода, кН
                                                    PNP = CDbl(DataGridView9.Item(1, 9).Value) * 1000
                                                    ' The kN value is turned into N, and N per mm² gives
                                                    ' MPa. For example, 10 kN with ASM 50 gives PNP
                                                    ' 10000 and DEN 200.
                                                    DEN = PNP / ASM
                                                    ' Sections under 120 mm² use the factor 0.4, and
                                                    ' larger ones use 0.45. So DEN 200 gives GMAX 80 for
                                                    ' ASM 50, and for ASM 150 with 30 kN it gives GMAX
                                                    ' 90.
                                                    If ASM < 120 Then
                                                        GMAX = 0.4 * DEN
                                                    Else
                                                        GMAX = 0.45 * DEN
                                                    End If
                                                    ' The annual-mean stress always uses 0.3. For DEN
                                                    ' 200 that is GSRED 60, formatted with two decimals,
                                                    ' e.g. 60.00, using the current culture's separator.
                                                    GSRED = 0.3 * DEN
                                                    DataGridView9.Item(1, 10).Value = Format(GMAX, "0.00")
                                                    DataGridView9.Item(1, 11).Value = Format(GSRED, "0.00")
                                                End If
                                            Else
                                                'Максимальное тяжение провода
                                                Try
                                                    ' Column 4 holds entries separated by "^", each
                                                    ' written as a wire count and a tension joined by
                                                    ' "*". For example, "2*5000^3*7000" with three rows
                                                    ' in DataGridView8 picks "7000".
                                                    Dim TYAGPROV() As String = Первоначальная_База.DataGridView1.Item(4, ss).Value.ToString.Split(New Char() {"^"c})
                                                    Dim TYAGPROVZNAC As String = ""
                                                    For SS1 = 0 To TYAGPROV.Length - 1
                                                        Dim ALTY() As String = TYAGPROV(SS1).Split(New Char() {"*"c})
                                                        ' An entry is used only if its count matches the
                                                        ' number of rows in DataGridView8. If no entry
                                                        ' matches, PROV stays 0 and the stress formula after
                                                        ' the loop runs instead.
                                                        If CStr(DataGridView8.RowCount) = ALTY(0) Then
                                                            DataGridView9.Item(0, 10).Value = "Максимальное тяжение провода, Н"
                                                            DataGridView9.Item(0, 11).Value = "---//---"
                                                            DataGridView9.Item(1, 10).Value = ALTY(1)
                                                            DataGridView9.Item(1, 11).Value = ""
                                                            TYAGPROVZNAC = ALTY(1)
                                                            PROV = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' Once a fixed tension applies, it is written into
                                                    ' field 10 of every wire record, and field 11 is
                                                    ' emptied, not just for the current wire. The other
                                                    ' fields are kept as they were.
                                                    If PROV = 1 Then
                                                        For SS1 = 0 To DataGridView8.RowCount - 1
                                                            Try
                                                                ' A record that is empty, Nothing or has fewer than
                                                                ' 16 fields throws here. The empty Catch leaves that
                                                                ' record unchanged.
                                                                Dim MASS() As String = MASPROVOD(SS1).Split(New Char() {"^"c})
                                                                MASPROVOD(SS1) = MASS(0) + "^" + MASS(1) + "^" + MASS(2) + "^" + MASS(3) + "^" + MASS(4) + "^" + MASS(5) + "^" + MASS(6) + "^" + MASS(7) + "^" + MASS(8) + "^" + MASS(9) + "^" + TYAGPROVZNAC + "^" + "^" + MASS(12) + "^" + MASS(13) + "^" + MASS(14) + "^" + MASS(15)
                                                            Catch ex As Exception

                                                            End Try
                                                        Next
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                            End If
                                            ' Only the first DataGridView1 row that matches is
                                            ' used, even if more rows have the same ComboBox11
                                            ' text.
                                            Exit For
                                        End If
                                    Next
                                    ' This runs when no DataGridView1 row matched, or when column
                                    ' 4 had no entry for the current wire count. It also runs
                                    ' after the empty-column-4 branch above, which repeats the
                                    ' same calculation and result.
                                    If DataGridView9.Item(1, 9).Value <> "" And PROV = 0 Then
                                        'Прочность при растяжении провода, кН
                                        PNP = CDbl(DataGridView9.Item(1, 9).Value) * 1000
                                        DEN = PNP / ASM
                                        If ASM < 120 Then
                                            GMAX = 0.4 * DEN
                                        Else
                                            GMAX = 0.45 * DEN
                                        End If
                                        GSRED = 0.3 * DEN
                                        DataGridView9.Item(1, 10).Value = Format(GMAX, "0.00")
                                        DataGridView9.Item(1, 11).Value = Format(GSRED, "0.00")
                                    End If

                                    'END

                                    Try
                                        ' The record has 16 fields: fields 0 to 11 are
                                        ' DataGridView9 rows 0 to 11, fields 12 and 13 are empty,
                                        ' field 14 is catalog column 21 (a flag compared with "1"
                                        ' below), and field 15 is catalog column 1 (the type
                                        ' matched against the slot grids). Here i is still the
                                        ' matched catalog row.
                                        MASPROVOD(rr) = DataGridView9.Item(1, 0).Value + "^" + DataGridView9.Item(1, 1).Value + "^" + DataGridView9.Item(1, 2).Value + "^" + DataGridView9.Item(1, 3).Value + "^" + DataGridView9.Item(1, 4).Value + "^" + DataGridView9.Item(1, 5).Value + "^" + DataGridView9.Item(1, 6).Value + "^" + DataGridView9.Item(1, 7).Value + "^" + DataGridView9.Item(1, 8).Value + "^" + DataGridView9.Item(1, 9).Value + "^" + DataGridView9.Item(1, 10).Value + "^" + DataGridView9.Item(1, 11).Value + "^" + "" + "^" + "" + "^" + Первоначальная_База.DataGridView5.Item(21, i).Value + "^" + Первоначальная_База.DataGridView5.Item(1, i).Value
                                    Catch ex As Exception

                                    End Try
                                    ' Clearing the current cell keeps the property table with no
                                    ' selected or focused cell after it is refilled.
                                    DataGridView9.ClearSelection()
                                    DataGridView9.CurrentCell = Nothing
                                    'ВОЗМОЖНОЕ КОЛИЧЕСТВО ПРОВОДОВ
                                    Try
                                        Dim TYAGPROVZN As String = ""
                                        Dim TYAGPROVZNA As Integer
                                        ' Every slot mark is cleared before reassignment, so marks
                                        ' from the previous selection never mix with the new ones.
                                        For ii = 0 To DataGridView50.RowCount - 1
                                            DataGridView50.Item(3, ii).Value = ""
                                        Next
                                        For ii = 0 To DataGridView51.RowCount - 1
                                            DataGridView51.Item(0, ii).Value = ""
                                        Next
                                        For ii = 0 To DataGridView8.RowCount - 1
                                            Dim TYAGPROVZNAC As String = ""
                                            Dim TYAGPROVZNA0 As Double = 0
                                            ' In Visual Basic, comparing Nothing with "" gives
                                            ' True, so rows with no record yet are skipped as
                                            ' well.
                                            If MASPROVOD(ii) = "" Then Continue For
                                            Dim MASS() As String = MASPROVOD(ii).Split(New Char() {"^"c})

                                            ' For a wire whose field 14 is not "1", each pass
                                            ' picks the heaviest unflagged wire not yet used, by
                                            ' comparing field 0 as a number. Masses 300, 500 and
                                            ' 400 on rows 0 to 2 are handled in the order 1, 2, 0.
                                            ' On a tie, the later row wins because of >=.
                                            If MASS(14) <> "1" Then
                                                For i001 = 0 To DataGridView8.RowCount - 1
                                                    If MASPROVOD(i001) <> "" And MASPROVOD(i001) <> Nothing Then
                                                        Dim MASSS() As String = MASPROVOD(i001).Split(New Char() {"^"c})
                                                        ' TYAGPROVZN lists the rows already used, each
                                                        ' written as ",n,". Wrapping the index in commas
                                                        ' stops row 1 from matching inside ",11,".
                                                        If MASSS(0) >= TYAGPROVZNA0 And (Not TYAGPROVZN.Contains("," & i001 & ",") Or TYAGPROVZN = "") And MASSS(14) <> "1" Then
                                                            TYAGPROVZNA0 = MASSS(0)
                                                            TYAGPROVZNAC = i001
                                                            MASS = MASSS
                                                        End If
                                                    End If
                                                Next
                                                ' MASS now holds the chosen wire's fields, so field
                                                ' 15 below is that wire's type and not row ii's.
                                                TYAGPROVZN = TYAGPROVZN + "," + TYAGPROVZNAC + ","
                                            Else
                                                ' A wire whose field 14 is "1" keeps its own row and
                                                ' does not enter the mass ordering or the list of
                                                ' used rows.
                                                TYAGPROVZNAC = ii
                                            End If

                                            'Или или
                                            Dim PODOR As Double = 1000000
                                            Dim PODOR1 As Integer = -1 'DataGridView50
                                            Dim PODOR2 As Integer = 10000 'DataGridView51
                                            ' A flagged wire does not search for the lowest free
                                            ' value. It marks slots directly.
                                            If MASS(14) = "1" Then
                                                ' When both grids have exactly three rows, every
                                                ' slot in DataGridView50 gets "1" and every slot in
                                                ' DataGridView51 gets "2", whatever the wire's row
                                                ' is.
                                                If DataGridView50.RowCount = 3 And DataGridView51.RowCount = 3 Then
                                                    For i0 = 0 To DataGridView50.RowCount - 1
                                                        DataGridView50.Item(3, i0).Value = "1"
                                                    Next
                                                    For i0 = 0 To DataGridView51.RowCount - 1
                                                        DataGridView51.Item(0, i0).Value = "2"
                                                    Next
                                                Else
                                                    ' Otherwise every slot whose type matches field 15
                                                    ' gets the wire's row number plus one. For this,
                                                    ' column 0 is read in DataGridView50 and column 1 in
                                                    ' DataGridView51.
                                                    For i0 = 0 To DataGridView50.RowCount - 1
                                                        If MASS(15) = DataGridView50.Item(0, i0).Value Then
                                                            DataGridView50.Item(3, i0).Value = CStr(TYAGPROVZNAC + 1)
                                                        End If
                                                    Next
                                                    For i0 = 0 To DataGridView51.RowCount - 1
                                                        If MASS(15) = DataGridView51.Item(1, i0).Value Then
                                                            DataGridView51.Item(0, i0).Value = CStr(TYAGPROVZNAC + 1)
                                                        End If
                                                    Next
                                                End If
                                            Else
                                                ' For an unflagged wire, the search finds the free
                                                ' matching slot with the smallest numeric value:
                                                ' column 1 in DataGridView50, then column 2 in
                                                ' DataGridView51. Cells with an empty value are
                                                ' ignored.
                                                For i0 = 0 To DataGridView50.RowCount - 1
                                                    If DataGridView50.Item(1, i0).Value <> "" Then
                                                        If CDbl(DataGridView50.Item(1, i0).Value) < PODOR And DataGridView50.Item(3, i0).Value = "" And MASS(15) = DataGridView50.Item(0, i0).Value Then
                                                            PODOR = DataGridView50.Item(1, i0).Value
                                                            PODOR1 = i0
                                                        End If
                                                    End If
                                                Next
                                                ' PODOR carries over from the first grid. A
                                                ' DataGridView51 slot is taken only if it is
                                                ' strictly lower than the best DataGridView50 slot,
                                                ' so on equal values DataGridView50 wins.
                                                For i0 = 0 To DataGridView51.RowCount - 1
                                                    If DataGridView51.Item(2, i0).Value <> "" Then
                                                        If CDbl(DataGridView51.Item(2, i0).Value) < PODOR And DataGridView51.Item(0, i0).Value = "" And MASS(15) = DataGridView51.Item(1, i0).Value Then
                                                            PODOR = DataGridView51.Item(2, i0).Value
                                                            PODOR2 = i0
                                                        End If
                                                    End If
                                                Next
                                                ' The two sentinel values mean that no slot was
                                                ' found. If neither grid has a free matching slot,
                                                ' this wire gets no mark.
                                                If PODOR2 <> 10000 Then
                                                    DataGridView51.Item(0, PODOR2).Value = CStr(TYAGPROVZNAC + 1)
                                                ElseIf PODOR1 <> -1 Then
                                                    DataGridView50.Item(3, PODOR1).Value = CStr(TYAGPROVZNAC + 1)
                                                End If
                                            End If
                                        Next
                                        ' Assignment is all or nothing. If any slot in either grid
                                        ' is still empty after all wires are placed, every mark is
                                        ' cleared below.
                                        TYAGPROVZNA = 0
                                        For ii = 0 To DataGridView50.RowCount - 1
                                            If DataGridView50.Item(3, ii).Value = "" Then
                                                TYAGPROVZNA = 1
                                                Exit For
                                            End If
                                        Next
                                        For ii = 0 To DataGridView51.RowCount - 1
                                            If DataGridView51.Item(0, ii).Value = "" Then
                                                TYAGPROVZNA = 1
                                                Exit For
                                            End If
                                        Next
                                        If TYAGPROVZNA = 1 Then
                                            For ii = 0 To DataGridView50.RowCount - 1
                                                DataGridView50.Item(3, ii).Value = ""
                                            Next
                                            For ii = 0 To DataGridView51.RowCount - 1
                                                DataGridView51.Item(0, ii).Value = ""
                                            Next
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    'END
                                    Exit For
                                End If
                            Catch ex As Exception

                            End Try
                            ' This runs only after the last catalog row is checked without a
                            ' match, because a match leaves the loop through Exit For. The table
                            ' then shows labels with empty values. If the catalog is empty,
                            ' DataGridView9 stays with no rows.
                            If i = Первоначальная_База.DataGridView5.Rows.Count - 1 AndAlso (Convert.ToString(Первоначальная_База.DataGridView5.Item(1, i).Value) + " " + Convert.ToString(Первоначальная_База.DataGridView5.Item(2, i).Value) <> DataGridView8.Item(0, rr).Value) Then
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
                        Next
                        ' Row rr of DataGridView17 gets the new wire name, and columns 1 to 4 are
                        ' emptied, so values worked out for the previous wire are not kept.
                        Try
                            DataGridView17.Item(0, rr).Value = DataGridView8.Item(0, rr).Value
                            DataGridView17.Item(1, rr).Value = ""
                            DataGridView17.Item(2, rr).Value = ""
                            DataGridView17.Item(3, rr).Value = ""
                            DataGridView17.Item(4, rr).Value = ""
                        Catch ex As Exception

                        End Try
                    Else
                        ' This is the red-cell case: the same twelve labels are shown with empty
                        ' values, and no catalog lookup, record or slot assignment is made.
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
            End If
        Catch ex As Exception

        End Try
        ' This part runs after any wire change, even when the selection above did nothing. It
        ' resets REZKOF and hides the toolbar buttons, so results from before the change cannot be
        ' used.
        Try
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            ' The eight result labels go back to " = ", and Label63 asks again for the check to be
            ' run, in black.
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
            ' The eight pictures that show earlier check outcomes are hidden until a new check
            ' shows them again.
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
                ' Obnovlenie is called last, after the record, the slots and the reset labels have
                ' all been updated.
                Obnovlenie()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
End Class
