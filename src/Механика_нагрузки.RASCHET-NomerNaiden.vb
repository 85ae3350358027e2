' Computes loads and moments for the support selected by NOMER in the Механика window, and writes
' each step's formula into a label and its rounded value into the text box beside it. RASCHET runs
' PROVERKA first and then fills three panels in turn. The R and L panels each total a moment and
' compare it with a limit from TextBox3; the P panel sums loads and gives no verdict. For each row
' of Механика.DataGridView81, every panel finds matching entries in DataGridView50 and
' DataGridView51 through NomerNaiden. The R and L panels store per-entry values in masgor, masver
' and masf, or in their "1" counterparts, and pair those values through a running index led.
Partial Public Class Механика_нагрузки
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each call rebuilds every shown result from the current inputs. Any exception outside the
    ''' three panel Try blocks, including one from PROVERKA, ends the method silently and can leave
    ''' the form partly updated.
    ''' </summary>
    Sub RASCHET()
        Try
            PROVERKA()

            ' ISXODN is checked right after PROVERKA. When it is 1, every result label in the
            ' three panels shows the missing-data warning and every result box is cleared. The
            ' method then returns before any arithmetic and before the arrays are cleared.
            If ISXODN = 1 Then
                LabelR1.Text = " НЕ заполнены исходные данные! " : TextBoxR1.Text = ""
                LabelR2.Text = " НЕ заполнены исходные данные! " : TextBoxR2.Text = ""
                LabelR3.Text = " НЕ заполнены исходные данные! " : TextBoxR3.Text = ""
                LabelR4.Text = " НЕ заполнены исходные данные! " : TextBoxR4.Text = ""
                LabelR5.Text = " НЕ заполнены исходные данные! " : TextBoxR5.Text = ""
                LabelR6.Text = " НЕ заполнены исходные данные! " : TextBoxR6.Text = ""
                LabelR7.Text = " НЕ заполнены исходные данные! " : TextBoxR7.Text = ""
                LabelR8.Text = " НЕ заполнены исходные данные! " : TextBoxR8.Text = ""
                LabelR9.Text = " НЕ заполнены исходные данные! " : TextBoxR9.Text = ""
                LabelR10.Text = " НЕ заполнены исходные данные! " : TextBoxR10.Text = ""
                LabelR11.Text = " НЕ заполнены исходные данные! " : TextBoxR11.Text = ""
                LabelR12.Text = " НЕ заполнены исходные данные! " : TextBoxR12.Text = ""
                LabelR13.Text = " НЕ заполнены исходные данные! " : TextBoxR13.Text = ""
                LabelR14.Text = " НЕ заполнены исходные данные! " : TextBoxR14.Text = ""
                ' The R panel's verdict label is blanked rather than given the warning; the same
                ' is done for the L panel below.
                LabelREZALT1.Text = ""


                LabelL1.Text = " НЕ заполнены исходные данные! " : TextBoxL1.Text = ""
                LabelL2.Text = " НЕ заполнены исходные данные! " : TextBoxL2.Text = ""
                LabelL3.Text = " НЕ заполнены исходные данные! " : TextBoxL3.Text = ""
                LabelL4.Text = " НЕ заполнены исходные данные! " : TextBoxL4.Text = ""
                LabelL5.Text = " НЕ заполнены исходные данные! " : TextBoxL5.Text = ""
                LabelL6.Text = " НЕ заполнены исходные данные! " : TextBoxL6.Text = ""
                LabelL7.Text = " НЕ заполнены исходные данные! " : TextBoxL7.Text = ""
                LabelL8.Text = " НЕ заполнены исходные данные! " : TextBoxL8.Text = ""
                LabelL9.Text = " НЕ заполнены исходные данные! " : TextBoxL9.Text = ""
                LabelL10.Text = " НЕ заполнены исходные данные! " : TextBoxL10.Text = ""
                LabelL11.Text = " НЕ заполнены исходные данные! " : TextBoxL11.Text = ""
                LabelL12.Text = " НЕ заполнены исходные данные! " : TextBoxL12.Text = ""
                LabelL13.Text = " НЕ заполнены исходные данные! " : TextBoxL13.Text = ""
                LabelL14.Text = " НЕ заполнены исходные данные! " : TextBoxL14.Text = ""
                LabelREZALT2.Text = ""


                LabelP1.Text = " НЕ заполнены исходные данные! " : TextBoxP1.Text = ""
                LabelP2.Text = " НЕ заполнены исходные данные! " : TextBoxP2.Text = ""
                LabelP3.Text = " НЕ заполнены исходные данные! " : TextBoxP3.Text = ""
                LabelP4.Text = " НЕ заполнены исходные данные! " : TextBoxP4.Text = ""
                LabelP5.Text = " НЕ заполнены исходные данные! " : TextBoxP5.Text = ""
                LabelP6.Text = " НЕ заполнены исходные данные! " : TextBoxP6.Text = ""
                LabelP7.Text = " НЕ заполнены исходные данные! " : TextBoxP7.Text = ""
                LabelP8.Text = " НЕ заполнены исходные данные! " : TextBoxP8.Text = ""
                LabelP9.Text = " НЕ заполнены исходные данные! " : TextBoxP9.Text = ""
                LabelP10.Text = " НЕ заполнены исходные данные! " : TextBoxP10.Text = ""
                LabelP11.Text = " НЕ заполнены исходные данные! " : TextBoxP11.Text = ""
                LabelP12.Text = " НЕ заполнены исходные данные! " : TextBoxP12.Text = ""
                LabelP13.Text = " НЕ заполнены исходные данные! " : TextBoxP13.Text = ""
                LabelP14.Text = " НЕ заполнены исходные данные! " : TextBoxP14.Text = ""
                ' Returning here leaves the combo boxes and the shared arrays as the last
                ' completed run left them.
                Exit Sub
            End If

            ' Clears entries 0 through 100 of the per-entry arrays so that a new run cannot sum
            ' values from an earlier one. Only these entries are reset.
            For I As Integer = 0 To 100
                masf(I) = 0
                masf1(I) = 0
                For j As Integer = 0 To 1
                    masgor(I, j) = ""
                    masver(I, j) = ""
                    masgor1(I, j) = ""
                    masver1(I, j) = ""
                Next
            Next

            ' Each panel is computed in its own Try. A failure, such as a coefficient of the
            ' mechanics window that is not a number, abandons the rest of that panel, whose
            ' result line then tells of the failure instead, while the next panel still runs.
            Try
                Dim q As Double = 0
                ' The DataGridView indexer takes the column first and then the row. NOMER
                ' therefore selects the column of the chosen support, and the base value is read
                ' from the Tag of row 2, not from its Value.
                Dim qn As Double = Механика.DataGridView1P(NOMER, 2).Tag
                Dim Fv As Double = 0
                Dim F As Double = 0
                ' Text boxes are converted to Double implicitly. A non-numeric entry throws here,
                ' and the panel's catch reports the failure in the verdict label.
                Dim Nkr As Double = TextBox6.Text
                Dim Kv As Double = TextBox7.Text
                Try
                    ' With Механика.TextBox5 empty, Fv is Механика.TextBox4 squared over 1.6, so 20 gives
                    ' 400 / 1.6 = 250. If the conversion fails, Fv stays 0 and the calculation
                    ' continues.
                    If Механика.TextBox5.Text = "" Then Fv = Механика.TextBox4.Text * Механика.TextBox4.Text / 1.6 Else Fv = Механика.TextBox5.Text
                Catch ex As Exception

                End Try
                ' Only this panel takes a quarter of Fv and raises it to a floor. The floor is 200
                ' when PROEKTP is under 7 and 160 otherwise. For example, Fv = 250 gives 62.5,
                ' which is lifted to 200 or to 160. The L and P panels use Fv whole.
                F = Fv / 4
                If Механика.PROEKTP < 7 Then
                    If F < 200 Then F = 200
                Else
                    If F < 160 Then F = 160
                End If
                q = qn * F * Kv * Nkr
                LabelR1.Text = " = " + CStr(qn) + " · " + CStr(F) + " · " + CStr(Kv) + " · " + CStr(Nkr) + " = "
                TextBoxR1.Text = Format(q, "0.00")

                Dim qn_1 As Double = 0
                Dim qn1 As Double = TextBox11.Text
                ' qn_1 scales q by the factor in TextBox11. Because the two are added next, the
                ' combined value is q · (1 + qn1). For example, q = 100 and qn1 = 0.2 give 120.
                qn_1 = qn1 * q
                LabelR2.Text = " = " + CStr(qn1) + " · " + Format(q, "0.00") + " = "
                TextBoxR2.Text = Format(qn_1, "0.00")

                Dim ql As Double = 0
                Dim PSH As Double = Механика.DataGridView14(1, 3).Value
                Dim BHB As Double = Механика.DataGridView14(1, 4).Value
                Dim gf As Double = TextBox13.Text
                ' ql applies rows 3 and 4 of Механика.DataGridView14 and the factor gf to that
                ' sum. ql feeds both Mgb and Nrav below.
                ql = (q + qn_1) * PSH * BHB * gf
                LabelR3.Text = " = (" + Format(q, "0.00") + " + " + Format(qn_1, "0.00") + ") · " + CStr(PSH) + " · " + CStr(BHB) + " · " + CStr(gf) + " = "
                TextBoxR3.Text = Format(ql, "0.00")

                Dim Mgor As Double = 0
                Dim Mver As Double = 0
                Dim Mi As Double = 0
                Dim led As Integer = 0
                ' The combo box gets one item per matched entry, in the same order as the
                ' per-entry arrays. Item k therefore corresponds to masgor(k) and masver(k).
                ComboBoxR4.Items.Clear()
                Dim Coef As Double = TextBox15.Text
                Dim Coef2 As Double = TextBox16.Text
                Dim f_gaba As Double = 0
                Dim f_gabb As Double = 0
                ' The Tag of row 17 in the chosen column holds one "^"-separated group per row of
                ' DataGridView81, and each group is four "*"-separated numbers. The groups are
                ' read only when their count equals the row count.
                Dim MasORstrela() As String = Механика.DataGridView1P(NOMER, 17).Tag.ToString.Split("^")

                For i As Integer = 0 To Механика.DataGridView81.RowCount - 1

                    ' massiv holds up to three matches for this row. Column 0 holds the row's
                    ' name. Column 1 holds row 6 of the chosen column plus the entry's first
                    ' offset in thousandths, and column 2 holds its second offset in thousandths.
                    ' A fourth match raises an index error, which the Try swallows, and the three
                    ' entries already found are kept.
                    Dim massiv(2, 2) As String
                    Dim iz As Integer = 0
                    Try

                        ' Column 4 of this row holds the number that is looked up in both tables.
                        Dim crs As String = Механика.DataGridView81(4, i).Value
                        For ii As Integer = 0 To DataGridView50.Rows.Count - 1
                            ' The number must appear in the cell text and must not be followed
                            ' by another digit.
                            If NomerNaiden(DataGridView50(3, ii).Value.ToString, crs) Then
                                massiv(iz, 0) = Механика.DataGridView81(1, i).Value
                                ' Offsets are divided by 1000, so a grid value of 10 and an offset
                                ' of 1500 store 11.5. The values are kept as strings and converted
                                ' back to Double where they are used.
                                massiv(iz, 1) = Механика.DataGridView1P(NOMER, 6).Value + DataGridView50(1, ii).Value / 1000
                                massiv(iz, 2) = DataGridView50(2, ii).Value / 1000
                                iz += 1
                            End If
                        Next
                        ' DataGridView51 is searched after DataGridView50 and uses different
                        ' columns: the number is in column 0 and the two offsets are in columns 2
                        ' and 3.
                        For ii As Integer = 0 To DataGridView51.Rows.Count - 1
                            If NomerNaiden(DataGridView51(0, ii).Value.ToString, crs) Then
                                massiv(iz, 0) = Механика.DataGridView81(1, i).Value
                                massiv(iz, 1) = Механика.DataGridView1P(NOMER, 6).Value + DataGridView51(2, ii).Value / 1000
                                massiv(iz, 2) = DataGridView51(3, ii).Value / 1000
                                iz += 1
                            End If
                        Next
                        ' Only when exactly three entries match are their names tagged " (ф.1)" to
                        ' " (ф.3)", so that they can be told apart in the combo box. One or two
                        ' matches keep the bare name.
                        If iz = 3 Then
                            For ii As Integer = 0 To 2
                                massiv(ii, 0) = massiv(ii, 0) & " (ф." & ii + 1 & ")"
                            Next
                        End If

                    Catch ex As Exception

                    End Try

                    Dim mv As Double = 0
                    Dim mhh As Double = 0
                    For ii As Integer = 0 To iz - 1
                        ComboBoxR4.Items.Add(massiv(ii, 0))
                        mv = massiv(ii, 1)
                        mhh = massiv(ii, 2)
                        Dim ff As Double = 0
                        Dim fx As Double = 0
                        Dim fy As Double = 0
                        Dim k_d As Double = 0
                        Dim d_otv As Double = 0
                        ' When the group count differs from the row count, ff, fx, k_d and d_otv
                        ' stay 0. The entry then adds nothing to Mi, Mgor or Mver, but it still
                        ' takes an array slot and a combo item.
                        If MasORstrela.Length = Механика.DataGridView81.RowCount Then
                            ' All matched entries of a row share that row's group. Its fields are
                            ' read by position as ff, fx, k_d and d_otv. A group with fewer than
                            ' four fields throws and abandons the panel.
                            Dim BUFF() As String = MasORstrela(i).Split("*")
                            ff = BUFF(0)
                            fx = BUFF(1)
                            k_d = BUFF(2)
                            d_otv = BUFF(3)
                        End If
                        Dim sHKH As Double = Механика.DataGridView14(1, 0).Value
                        Dim sHVB As Double = Механика.DataGridView14(1, 1).Value
                        ' Column 0 of masgor and masver keeps each entry's formula text and column
                        ' 1 keeps its rounded result, both indexed by led. This panel uses d_otv
                        ' here, while the L panel uses k_d.
                        masgor(led, 0) = " = " + CStr(d_otv) + " · " + CStr(sHKH) + " · " + CStr(sHVB) + " · " + CStr(gf) + " · " + CStr(Coef) + " = "
                        masgor(led, 1) = Format(d_otv * sHKH * sHVB * gf * Coef, "0.00")

                        Dim PSH1 As Double = Механика.DataGridView14(1, 5).Value
                        Dim BHB1 As Double = TextBox14.Text
                        ' fy adds ff to fx, which is scaled by the same PSH and BHB used for ql,
                        ' by row 5 of DataGridView14 and by TextBox14.
                        fy = ff + fx * PSH * BHB * PSH1 * BHB1
                        masver(led, 0) = " = " + CStr(fy) + " · " + CStr(Coef2) + " · 1,05 = "
                        ' The value is kept to three decimals because this string is later parsed
                        ' back and multiplied by masf. Mabc therefore uses the rounded value.
                        masver(led, 1) = Format(fy * Coef2 * 1.05, "0.000")

                        ' Mi weights each masgor force by the entry's massiv column 1 value. Mgor
                        ' sums the same forces unweighted. Mver weights each masver force by
                        ' massiv column 2.
                        Mi += d_otv * sHKH * sHVB * gf * Coef * mv
                        Mgor += d_otv * sHKH * sHVB * gf * Coef
                        Mver += fy * Coef2 * 1.05 * mhh
                        led += 1
                    Next
                Next
                Dim HI As Double = TextBox4.Text
                ' For example, Mi = 1000, ql = 50 and HI = 20 give 1000 + 50 · 20 / 2 = 1500.
                Dim Mgb As Double = Mi + ql * HI / 2
                LabelR6.Text = " = " + Format(Mi, "0.00") + " + " + Format(ql, "0.00") + " · " + CStr(HI) + " / 2 = "
                TextBoxR6.Text = Format(Mgb, "0.00")


                LabelR7.Text = " = " : TextBoxR7.Text = Format(Mver, "0.00")

                Dim Mo As Double = 0
                Mo = Mgb + Mver
                LabelR8.Text = " = " + Format(Mgb, "0.00") + " + " + Format(Mver, "0.00") + " = "
                TextBoxR8.Text = Format(Mo, "0.00")

                Dim Nrav As Double = 0
                Dim zz As Double = 0
                Nrav = Mgor + ql
                ' For example, Mo = 1500 and Nrav = 300 give zz = 5. With Double division, Nrav =
                ' 0 yields infinity or NaN instead of an exception, and that value then flows into
                ' every masf slot and into Fm.
                zz = Mo / Nrav
                LabelR9.Text = " = " + Format(Mgor, "0.00") + " + " + Format(ql, "0.00") + " = "
                TextBoxR9.Text = Format(Nrav, "0.00")
                LabelR10.Text = " = " + Format(Mo, "0.00") + " / " + Format(Nrav, "0.00") + " = "
                TextBoxR10.Text = Format(zz, "0.00")

                Dim hb As Double = TextBox5.Text
                Dim L1 As Double = TextBox10.Text
                Dim m As Double = TextBox8.Text
                Dim I1 As Double = TextBox9.Text
                ' led restarts at 0, so this second pass writes masf into the same slots that the
                ' first pass used for masver. The pass repeats the same lookup in the same order,
                ' which keeps each slot paired with the right entry.
                led = 0

                For i As Integer = 0 To Механика.DataGridView81.RowCount - 1

                    Dim massiv(2, 2) As String
                    Dim iz As Integer = 0
                    Try

                        Dim crs As String = Механика.DataGridView81(4, i).Value
                        For ii As Integer = 0 To DataGridView50.Rows.Count - 1
                            If NomerNaiden(DataGridView50(3, ii).Value.ToString, crs) Then
                                massiv(iz, 0) = Механика.DataGridView81(1, i).Value
                                massiv(iz, 1) = Механика.DataGridView1P(NOMER, 6).Value + DataGridView50(1, ii).Value / 1000
                                massiv(iz, 2) = DataGridView50(2, ii).Value / 1000
                                iz += 1
                            End If
                        Next
                        For ii As Integer = 0 To DataGridView51.Rows.Count - 1
                            If NomerNaiden(DataGridView51(0, ii).Value.ToString, crs) Then
                                massiv(iz, 0) = Механика.DataGridView81(1, i).Value
                                massiv(iz, 1) = Механика.DataGridView1P(NOMER, 6).Value + DataGridView51(2, ii).Value / 1000
                                massiv(iz, 2) = DataGridView51(3, ii).Value / 1000
                                iz += 1
                            End If
                        Next
                        If iz = 3 Then
                            For ii As Integer = 0 To 2
                                massiv(ii, 0) = massiv(ii, 0) & " (ф." & ii + 1 & ")"
                            Next
                        End If

                    Catch ex As Exception

                    End Try

                    For ii As Integer = 0 To iz - 1

                        Dim mhh As Double = 0
                        ' This pass takes massiv column 1, the value that weighted Mi, and not
                        ' column 2.
                        mhh = massiv(ii, 1)

                        ' This is the same piecewise formula as Fm below, evaluated at the entry's
                        ' value instead of L1. The two branches agree when the value equals zz.
                        If mhh > zz Then masf(led) = zz * zz * m / 3 * (3 / 2 * mhh / zz - 1 / 2) + I1 * (mhh + 2 * hb / 3) _
Else masf(led) = mhh * mhh * m / 3 * (3 / 2 - 1 / 2 * mhh / zz) + I1 * (mhh + 2 * hb / 3)
                        led += 1
                    Next
                Next

                Dim Fm As Double = 0
                ' In VB, / always divides as Double, so 3 / 2 is 1.5. Take zz = 5, m = 2, I1 = 1
                ' and hb = 3. L1 = 10 takes the first branch: 25 · 2 / 3 · (3 − 0.5) + (10 + 2) =
                ' 53.67. L1 = 4 takes the second: 16 · 2 / 3 · (1.5 − 0.4) + (4 + 2) = 17.73.
                If L1 > zz Then Fm = zz * zz * m / 3 * (3 / 2 * L1 / zz - 1 / 2) + I1 * (L1 + 2 * hb / 3) _
Else Fm = L1 * L1 * m / 3 * (3 / 2 - 1 / 2 * L1 / zz) + I1 * (L1 + 2 * hb / 3)

                LabelR12.Text = " = " : TextBoxR12.Text = Format(Fm, "0.00")

                Dim Mabc As Double = 0
                Dim Mvv As Double = 0
                Dim Mo1 As Double = 0
                ' TextBox1 and TextBox2 are converted explicitly with CDbl. Their sum is
                ' multiplied by 9.81 and by Fm to form the second term of Mo1.
                Mvv = CDbl(TextBox1.Text) + CDbl(TextBox2.Text)

                ' Each masver result, parsed back from its text, is multiplied by the masf value
                ' in the same slot. Only slots below led are read.
                For i = 0 To led - 1
                    Mabc += masver(i, 1) * masf(i)
                Next

                Mo1 = Mabc + Mvv * 9.81 * Fm
                LabelR13.Text = " = " + Format(Mabc, "0.00") + " + " + CStr(Mvv) + " · 9.81  · " + _
Format(Fm, "0.000") + " = " : TextBoxR13.Text = Format(Mo1, "0.00")


                Dim Mll As Double = 0
                Mll = Mo + Mo1
                LabelR14.Text = " = " + Format(Mo, "0.00") + " + " + Format(Mo1, "0.00") + " = " : TextBoxR14.Text = Format(Mll, "0.00")

                Dim MxodkR As Double = TextBox3.Text
                ' TextBox3 is scaled by 1000 before the comparison. For example, 25 gives a limit
                ' of 25000, so Mll = 20000 shows "<" in yellow. A value exactly equal to the limit
                ' counts as not met.
                If Mll < MxodkR * 1000 Then LabelREZALT1.Text = Format(Mll, "0.00") + "<" + Format(MxodkR * 1000, "0.00") + "- ВЫПОЛНЯЕТСЯ!!!" : LabelREZALT1.ForeColor = Color.Yellow _
            Else LabelREZALT1.Text = Format(Mll, "0.00") + ">" + Format(MxodkR * 1000, "0.00") + " - НЕ ВЫПОЛНЯЕТСЯ!!!" : LabelREZALT1.ForeColor = Color.Red

            Catch ex As Exception
                ' The message replaces the verdict. Boxes filled before the failure keep the
                ' values from this run, and the others keep their earlier values.
                LabelREZALT1.Text = "Не удалось рассчитать: " & ex.Message : LabelREZALT1.ForeColor = Color.Red
            End Try

            ' This panel mirrors the R panel with three differences. Fv is used whole, without the
            ' quarter or the floor. The per-entry values come from k_d and ff instead of d_otv and
            ' fy. Results go to the L controls and to masgor1, masver1 and masf1.
            Try
                Dim q As Double = 0
                Dim qn As Double = Механика.DataGridView1P(NOMER, 2).Tag
                Dim Fv As Double = 0
                Dim F As Double = 0
                Dim Nkr As Double = TextBox6.Text
                Dim Kv As Double = TextBox7.Text
                Try
                    If Механика.TextBox5.Text = "" Then Fv = Механика.TextBox4.Text * Механика.TextBox4.Text / 1.6 Else Fv = Механика.TextBox5.Text
                Catch ex As Exception

                End Try

                q = qn * Fv * Kv * Nkr
                LabelL1.Text = " = " + CStr(qn) + " · " + CStr(Fv) + " · " + CStr(Kv) + " · " + CStr(Nkr) + " = "
                TextBoxL1.Text = Format(q, "0.00")

                Dim qn_1 As Double = 0
                Dim qn1 As Double = TextBox11.Text
                qn_1 = qn1 * q
                LabelL2.Text = " = " + CStr(qn1) + " · " + Format(q, "0.00") + " = "
                TextBoxL2.Text = Format(qn_1, "0.00")

                Dim ql As Double = 0
                Dim PSH As Double = Механика.DataGridView14(1, 3).Value
                Dim BHB As Double = Механика.DataGridView14(1, 4).Value
                Dim gf As Double = TextBox13.Text
                ql = (q + qn_1) * PSH * BHB * gf
                LabelL3.Text = " = (" + Format(q, "0.00") + " + " + Format(qn_1, "0.00") + ") · " + CStr(PSH) + " · " + CStr(BHB) + " · " + CStr(gf) + " = "
                TextBoxL3.Text = Format(ql, "0.00")

                Dim Mgor As Double = 0
                Dim bPERPEND As Double = 0
                Dim Mver As Double = 0
                Dim Mi As Double = 0
                Dim led As Integer = 0
                ComboBoxL4.Items.Clear()
                Dim Coef As Double = TextBox15.Text
                Dim Coef2 As Double = TextBox16.Text
                Dim f_gaba As Double = 0
                Dim f_gabb As Double = 0

                Dim MasORstrela() As String = Механика.DataGridView1P(NOMER, 17).Tag.ToString.Split("^")
                For i As Integer = 0 To Механика.DataGridView81.RowCount - 1

                    Dim massiv(2, 2) As String
                    Dim iz As Integer = 0
                    Try

                        Dim crs As String = Механика.DataGridView81(4, i).Value
                        For ii As Integer = 0 To DataGridView50.Rows.Count - 1
                            If NomerNaiden(DataGridView50(3, ii).Value.ToString, crs) Then
                                massiv(iz, 0) = Механика.DataGridView81(1, i).Value
                                massiv(iz, 1) = Механика.DataGridView1P(NOMER, 6).Value + DataGridView50(1, ii).Value / 1000
                                massiv(iz, 2) = DataGridView50(2, ii).Value / 1000
                                iz += 1
                            End If
                        Next
                        For ii As Integer = 0 To DataGridView51.Rows.Count - 1
                            If NomerNaiden(DataGridView51(0, ii).Value.ToString, crs) Then
                                massiv(iz, 0) = Механика.DataGridView81(1, i).Value
                                massiv(iz, 1) = Механика.DataGridView1P(NOMER, 6).Value + DataGridView51(2, ii).Value / 1000
                                massiv(iz, 2) = DataGridView51(3, ii).Value / 1000
                                iz += 1
                            End If
                        Next
                        If iz = 3 Then
                            For ii As Integer = 0 To 2
                                massiv(ii, 0) = massiv(ii, 0) & " (ф." & ii + 1 & ")"
                            Next
                        End If

                    Catch ex As Exception

                    End Try

                    Dim mv As Double = 0
                    Dim mhh As Double = 0
                    For ii As Integer = 0 To iz - 1
                        ComboBoxL4.Items.Add(massiv(ii, 0))
                        mv = massiv(ii, 1)
                        mhh = massiv(ii, 2)
                        Dim ff As Double = 0
                        Dim fx As Double = 0
                        Dim fy As Double = 0
                        Dim k_d As Double = 0
                        Dim d_otv As Double = 0
                        ' As in the R panel, a group count that differs from the row count leaves
                        ' k_d and ff at 0 for every entry.
                        If MasORstrela.Length = Механика.DataGridView81.RowCount Then
                            Dim BUFF() As String = MasORstrela(i).Split("*")
                            ff = BUFF(0)
                            fx = BUFF(1)
                            k_d = BUFF(2)
                            d_otv = BUFF(3)
                        End If
                        Dim sHKH As Double = Механика.DataGridView14(1, 0).Value
                        Dim sHVB As Double = Механика.DataGridView14(1, 1).Value
                        masgor1(led, 0) = " = " + CStr(k_d) + " · " + CStr(sHKH) + " · " + CStr(sHVB) + " · " + CStr(gf) + " · " + CStr(Coef) + " = "
                        masgor1(led, 1) = Format(k_d * sHKH * sHVB * gf * Coef, "0.00")

                        ' ff is used directly here, without the fx term that the R panel adds to
                        ' form fy.
                        masver1(led, 0) = " = " + CStr(ff) + " · " + CStr(Coef2) + " · 1,05 = "
                        masver1(led, 1) = Format(ff * Coef2 * 1.05, "0.000")

                        Mi += k_d * sHKH * sHVB * gf * Coef * mv
                        Mgor += k_d * sHKH * sHVB * gf * Coef
                        ' bPERPEND plays the role that Mver plays in the R panel and is weighted
                        ' by massiv column 2.
                        bPERPEND += ff * Coef2 * 1.05 * mhh
                        led += 1
                    Next
                Next
                Dim HI As Double = TextBox4.Text
                Dim Mgb As Double = Mi + ql * HI / 2
                LabelL6.Text = " = " + Format(Mi, "0.00") + " + " + Format(ql, "0.00") + " · " + CStr(HI) + " / 2 = "
                TextBoxL6.Text = Format(Mgb, "0.00")

                LabelL7.Text = " = " : TextBoxL7.Text = Format(bPERPEND, "0.00")

                Dim Mo As Double = 0
                Mo = Mgb + bPERPEND
                LabelL8.Text = " = " + Format(Mgb, "0.00") + " + " + Format(bPERPEND, "0.00") + " = "
                TextBoxL8.Text = Format(Mo, "0.00")

                Dim Nrav As Double = 0
                Dim zz As Double = 0
                Nrav = Mgor + ql
                zz = Mo / Nrav
                LabelL9.Text = " = " + Format(Mgor, "0.00") + " + " + Format(ql, "0.00") + " = "
                TextBoxL9.Text = Format(Nrav, "0.00")

                LabelL10.Text = " = " + Format(Mo, "0.00") + " / " + Format(Nrav, "0.00") + " = "
                TextBoxL10.Text = Format(zz, "0.00")

                Dim hb As Double = TextBox5.Text
                Dim L1 As Double = TextBox10.Text
                Dim m As Double = TextBox8.Text
                Dim I1 As Double = TextBox9.Text
                ' led restarts at 0 so that masf1 is filled in the same slots as masver1.
                led = 0

                For i As Integer = 0 To Механика.DataGridView81.RowCount - 1

                    Dim massiv(2, 2) As String
                    Dim iz As Integer = 0
                    Try

                        Dim crs As String = Механика.DataGridView81(4, i).Value
                        For ii As Integer = 0 To DataGridView50.Rows.Count - 1
                            If NomerNaiden(DataGridView50(3, ii).Value.ToString, crs) Then
                                massiv(iz, 0) = Механика.DataGridView81(1, i).Value
                                massiv(iz, 1) = Механика.DataGridView1P(NOMER, 6).Value + DataGridView50(1, ii).Value / 1000
                                massiv(iz, 2) = DataGridView50(2, ii).Value / 1000
                                iz += 1
                            End If
                        Next
                        For ii As Integer = 0 To DataGridView51.Rows.Count - 1
                            If NomerNaiden(DataGridView51(0, ii).Value.ToString, crs) Then
                                massiv(iz, 0) = Механика.DataGridView81(1, i).Value
                                massiv(iz, 1) = Механика.DataGridView1P(NOMER, 6).Value + DataGridView51(2, ii).Value / 1000
                                massiv(iz, 2) = DataGridView51(3, ii).Value / 1000
                                iz += 1
                            End If
                        Next
                        If iz = 3 Then
                            For ii As Integer = 0 To 2
                                massiv(ii, 0) = massiv(ii, 0) & " (ф." & ii + 1 & ")"
                            Next
                        End If

                    Catch ex As Exception

                    End Try

                    For ii As Integer = 0 To iz - 1

                        Dim mhh As Double = 0
                        ' As in the R panel's second pass, massiv column 1 is taken here.
                        mhh = massiv(ii, 1)

                        If mhh > zz Then masf1(led) = zz * zz * m / 3 * (3 / 2 * mhh / zz - 1 / 2) + I1 * (mhh + 2 * hb / 3) _
Else masf1(led) = mhh * mhh * m / 3 * (3 / 2 - 1 / 2 * mhh / zz) + I1 * (mhh + 2 * hb / 3)
                        led += 1
                    Next
                Next

                Dim Fm As Double = 0
                If L1 > zz Then Fm = zz * zz * m / 3 * (3 / 2 * L1 / zz - 1 / 2) + I1 * (L1 + 2 * hb / 3) _
Else Fm = L1 * L1 * m / 3 * (3 / 2 - 1 / 2 * L1 / zz) + I1 * (L1 + 2 * hb / 3)

                LabelL12.Text = " = " : TextBoxL12.Text = Format(Fm, "0.00")

                Dim Mabc As Double = 0
                Dim Mvv As Double = 0
                Dim Mo1 As Double = 0
                Mvv = CDbl(TextBox1.Text) + CDbl(TextBox2.Text)

                ' Each parsed masver1 result is paired with the masf1 value in the same slot.
                For i = 0 To led - 1
                    Mabc += masver1(i, 1) * masf1(i)
                Next

                Mo1 = Mabc + Mvv * 9.81 * Fm
                LabelL13.Text = " = " + Format(Mabc, "0.00") + " + " + CStr(Mvv) + " · 9.81  · " + _
Format(Fm, "0.000") + " = " : TextBoxL13.Text = Format(Mo1, "0.00")


                Dim Mll As Double = 0
                Mll = Mo + Mo1
                LabelL14.Text = " = " + Format(Mo, "0.00") + " + " + Format(Mo1, "0.00") + " = " : TextBoxL14.Text = Format(Mll, "0.00")

                Dim MxodkL As Double = TextBox3.Text
                ' The limit is the same TextBox3 value that the R panel uses, also scaled by 1000.
                If Mll < MxodkL * 1000 Then LabelREZALT2.Text = Format(Mll, "0.00") + "<" + Format(MxodkL * 1000, "0.00") + "- ВЫПОЛНЯЕТСЯ!!!" : LabelREZALT2.ForeColor = Color.Yellow _
            Else LabelREZALT2.Text = Format(Mll, "0.00") + ">" + Format(MxodkL * 1000, "0.00") + " - НЕ ВЫПОЛНЯЕТСЯ!!!" : LabelREZALT2.ForeColor = Color.Red

            Catch ex As Exception
                LabelREZALT2.Text = "Не удалось рассчитать: " & ex.Message : LabelREZALT2.ForeColor = Color.Red
            End Try
            ' If no conductor entries were found, the list is empty and nothing is selected.
            If ComboBoxR4.Items.Count > 0 Then ComboBoxR4.SelectedIndex = 0
            If ComboBoxL4.Items.Count > 0 Then ComboBoxL4.SelectedIndex = 0

            ' This panel sums loads instead of moments and gives no verdict. It does not touch the
            ' combo boxes or the shared arrays.
            Try


                Dim Coef As Double = TextBox15.Text
                Dim Coef2 As Double = TextBox16.Text

                '-------Расчёт нагрузок на одностечное----------------
                Dim P1 As Double = MasOP * 9.81
                LabelP1.Text = " = 9.81  · " + Format(MasOP, "0.00") + " = "
                TextBoxP1.Text = Format(P1, "0.00")

                ' TextBox2.Text is multiplied directly through implicit conversion. The label
                ' shows the raw text rather than a formatted number.
                Dim P2 As Double = TextBox2.Text * 9.81
                LabelP2.Text = " = 9.81  · " + TextBox2.Text + " = "
                TextBoxP2.Text = Format(P2, "0.00")

                Dim P3 As Double = 0
                Dim Q1 As Double = 0
                Dim P4 As Double = 0
                Dim Q2 As Double = 0
                Dim Q3 As Double = 0
                Dim Q4 As Double = 0
                Dim gf As Double = TextBox13.Text
                Dim PSHTROS As Double = Механика.DataGridView14(1, 0).Value
                Dim BHBTROS As Double = Механика.DataGridView14(1, 1).Value
                Dim PSHPREN As Double = Механика.DataGridView14(1, 3).Value
                Dim BHBPREN As Double = Механика.DataGridView14(1, 4).Value
                Dim vetPREN As Double = Механика.DataGridView14(1, 5).Value
                Dim alfa As Double = TextBox14.Text
                Dim MasORstrela() As String = Механика.DataGridView1P(NOMER, 17).Tag.ToString.Split("^")
                For i As Integer = 0 To Механика.DataGridView81.RowCount - 1

                    Dim massiv(2, 2) As String
                    Dim iz As Integer = 0

                    Try

                        Dim crs As String = Механика.DataGridView81(4, i).Value
                        For ii As Integer = 0 To DataGridView50.Rows.Count - 1
                            If NomerNaiden(DataGridView50(3, ii).Value.ToString, crs) Then

                                massiv(iz, 0) = Механика.DataGridView81(1, i).Value
                                massiv(iz, 1) = Механика.DataGridView1P(NOMER, 6).Value + DataGridView50(1, ii).Value / 1000
                                massiv(iz, 2) = DataGridView50(2, ii).Value / 1000
                                iz += 1
                            End If
                        Next
                        For ii As Integer = 0 To DataGridView51.Rows.Count - 1
                            If NomerNaiden(DataGridView51(0, ii).Value.ToString, crs) Then

                                massiv(iz, 0) = Механика.DataGridView81(1, i).Value
                                massiv(iz, 1) = Механика.DataGridView1P(NOMER, 6).Value + DataGridView51(2, ii).Value / 1000
                                massiv(iz, 2) = DataGridView51(3, ii).Value / 1000
                                iz += 1
                            End If
                        Next
                        If iz = 3 Then
                            For ii As Integer = 0 To 2
                                massiv(ii, 0) = massiv(ii, 0) & " (ф." & ii + 1 & ")"
                            Next
                        End If

                    Catch ex As Exception

                    End Try

                    ' Each matched entry of a row adds that row's whole group, so a row with three
                    ' matches adds its values three times.
                    For ii As Integer = 0 To iz - 1

                        Dim ml As Double = 0
                        Dim mb As Double = 0
                        Dim mf As Double = 0
                        Dim k As Double = 0
                        Dim db As Double = 0
                        ' Unlike in the R and L panels, entries of a row add nothing here when the
                        ' group count differs from the row count. Here the four fields are named
                        ' ml, mb, mf and db.
                        If MasORstrela.Length = Механика.DataGridView81.RowCount Then
                            Dim BUFF() As String = MasORstrela(i).Split("*")
                            ml = BUFF(0)
                            mb = BUFF(1)
                            mf = BUFF(2)
                            db = BUFF(3)
                            ' Rows whose name in column 1 starts with "Трос" feed Q1, Q2 and Q4,
                            ' and all other rows feed P3, P4 and Q3. StartsWith with a single
                            ' string argument uses the current culture.
                            If Механика.DataGridView81(1, i).Value.ToString.StartsWith("Трос") Then

                                Q1 += Coef2 * ml
                                Q2 += mf * PSHTROS * BHBTROS * gf * Coef

                                Q4 += mb * PSHPREN * BHBPREN * vetPREN * alfa * Coef2

                            Else

                                P3 += Coef2 * ml
                                P4 += mf * PSHTROS * BHBTROS * gf * Coef

                                Q3 += mb * PSHPREN * BHBPREN * vetPREN * alfa * Coef2

                            End If
                        End If

                    Next

                Next

                LabelP3.Text = " = " : TextBoxP3.Text = Format(P3, "0.00")
                ' The P4 box shows Q1, while P4 itself is shown in the P6 box below.
                LabelP4.Text = " = " : TextBoxP4.Text = Format(Q1, "0.00")
                Dim P As Double = 0
                ' P sums P1, P2, P3 and Q1. For example, 981 + 500 + 120 + 40 = 1641.
                P = P1 + P2 + P3 + Q1
                LabelP5.Text = " = " + Format(P1, "0.00") + " + " + Format(P2, "0.00") + " + " + Format(P3, "0.00") + " + " + Format(Q1, "0.00") + " = "
                TextBoxP5.Text = Format(P, "0.00")

                LabelP6.Text = " = " : TextBoxP6.Text = Format(P4, "0.00")
                LabelP7.Text = " = " : TextBoxP7.Text = Format(Q2, "0.00")
                LabelP8.Text = " = " : TextBoxP8.Text = Format(Q3, "0.00")
                LabelP9.Text = " = " : TextBoxP9.Text = Format(Q4, "0.00")

                Dim q As Double = 0
                Dim qn As Double = Механика.DataGridView1P(NOMER, 2).Tag
                Dim Fv As Double = 0
                Dim F As Double = 0
                Dim Nkr As Double = TextBox6.Text
                Dim Kv As Double = TextBox7.Text
                Try
                    If Механика.TextBox5.Text = "" Then Fv = Механика.TextBox4.Text * Механика.TextBox4.Text / 1.6 Else Fv = Механика.TextBox5.Text
                Catch ex As Exception

                End Try

                ' This q is the same as in the L panel: Fv whole, without the quarter or the
                ' floor.
                q = qn * Fv * Kv * Nkr
                LabelP10.Text = " = " + CStr(qn) + " · " + CStr(Fv) + " · " + CStr(Kv) + " · " + CStr(Nkr) + " = "
                TextBoxP10.Text = Format(q, "0.00")

                Dim qn_1 As Double = 0
                Dim qn1 As Double = TextBox11.Text
                qn_1 = qn1 * q
                LabelP11.Text = " = " + CStr(qn1) + " · " + Format(q, "0.00") + " = "
                TextBoxP11.Text = Format(qn_1, "0.00")

                Dim Q5 As Double = 0
                ' Q5 applies the same rows 3 and 4 of DataGridView14 and the factor gf as ql in
                ' the moment panels.
                Q5 = (q + qn_1) * PSHPREN * BHBPREN * gf
                LabelP12.Text = " = (" + Format(q, "0.00") + " + " + Format(qn_1, "0.00") + ") · " + CStr(PSHPREN) + " · " + CStr(BHBPREN) + " · " + CStr(gf) + " = "
                TextBoxP12.Text = Format(Q5, "0.00")

                Dim Q_sum As Double = 0
                Q_sum = P4 + Q2 + Q3 + Q4 + Q5
                LabelP13.Text = " = " + Format(P4, "0.00") + " + " + Format(Q2, "0.00") + " + " + Format(Q3, "0.00") + " + " + Format(Q4, "0.00") + " + " + Format(Q5, "0.00") + " = "
                TextBoxP13.Text = Format(Q_sum, "0.00")

                Dim Rezult_P As Double = 0
                ' For example, P = 1641 and Q_sum = 300 give 1941.
                Rezult_P = P + Q_sum
                LabelP14.Text = " = " + Format(P, "0.00") + " + " + Format(Q_sum, "0.00") + " = "
                TextBoxP14.Text = Format(Rezult_P, "0.00")

            Catch ex As Exception
                ' Only the final line reports a failure. Earlier P boxes may hold values from this
                ' run or from the previous one.
                LabelP14.Text = " Не удалось рассчитать: " & ex.Message : TextBoxP14.Text = ""
            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Searches text for "№" followed by nom using ordinal comparison. A hit is accepted only when
    ''' it reaches the end of the text or the next character is not a digit. After a rejected hit
    ''' the search resumes one character further on, so later occurrences are still found. For
    ''' example, with nom "1" in "опоры №12, №1", the hit in "№12" is skipped and the one at the end
    ''' returns True.
    ''' </summary>
    Private Function NomerNaiden(ByVal text As String, ByVal nom As String) As Boolean
        Dim key As String = "№" & nom
        Dim p As Integer = text.IndexOf(key, StringComparison.Ordinal)
        Do While p >= 0
            Dim e As Integer = p + key.Length
            ' Char.IsDigit accepts any Unicode decimal digit, not only 0 to 9.
            If e >= text.Length OrElse Not Char.IsDigit(text(e)) Then Return True
            p = text.IndexOf(key, p + 1, StringComparison.Ordinal)
        Loop
        ' Reached only when every occurrence is followed by a digit, or when there is none.
        Return False
    End Function


End Class
