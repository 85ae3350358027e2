' Reacts to edits of TextBox1 and TextBox2 by rewriting length parameters in a block's dynamic
' property array, scaled by Form1.MASHTAB, and by updating the related ComboBox6 and TextBox7
' controls. When Form1.kolBLOK is 1 it edits only the block already loaded into Form1.BlockPAM.
' Otherwise it walks every row of Корректировка_новая.masBLOCK2023, loading each block and its
' property array into Form1's shared fields before applying the same rules. Form1.koffBL picks the
' rule set: 5 edits parameters 15, 52, 54, 35 and 46, while 50 edits parameter 18 and the type
' name in parameter 5, writes the row and saves it through SOHRAN2023. The Mozhno field keeps the
' handler from acting on its own control writes.
Partial Public Class Корректировка_новая_геометрия
    Inherits Form

    ''' <summary>
    ''' Both text boxes share this handler and sender is never read, so every run reads TextBox1
    ''' and, in the brace branches, TextBox2. An exception that no inner Try catches ends the run at
    ''' the outer Catch, which only hides and resets the progress bar. Parameters written before the
    ''' failure keep their new values.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged
        Try


            ' Mozhno is 1 only while this handler itself writes TextBox2, TextBox7 and ComboBox6.
            ' Setting TextBox2.Text raises this same handler, and this check makes that nested
            ' call do nothing.
            If Mozhno = 0 Then
                ' Form1.CSIFRA receives TextBox1 before any of its text is parsed below.
                Call Form1.CSIFRA(TextBox1)


                ' Only a kolBLOK of exactly 1 uses Form1.BlockPAM and its property array as they
                ' are. Any other value takes the Else branch, which reloads both for each row of
                ' masBLOCK2023.
                If Form1.kolBLOK = 1 Then
                    ' In this rule set TextBox1 is turned into drawing units by MASHTAB / 1000 (or
                    ' / 2000 for half values), so 1500 with MASHTAB 1 gives 1.5.
                    If Form1.koffBL = 5 Then
                        If TextBox1.Text <> "" Then ' меняем L между стойками

                            ' Chooses between two rule sets. The first applies when parameter 52
                            ' is above 0.1 and, within a 0.1 tolerance, at least twice parameter
                            ' 15. For example, 52 = 2.0 with 15 = 1.0 qualifies, while 52 = 2.0
                            ' with 15 = 1.2 falls to the TextBox7 branch. Throughout, a length
                            ' under 0.1 counts as absent, and 0.0001 is the value written for an
                            ' absent length.
                            If Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * Form1.vardynamicblockpropertiesBlPAM(15).value And Form1.vardynamicblockpropertiesBlPAM(52).value > 0.1 Then
                                If Form1.vardynamicblockpropertiesBlPAM(15).value < 0.1 Then 'ранее было 0-если подпорки нет, и менялся Lприв. значит теперь пропорционально меняем все
                                    ' The right side is numeric, so the String on the left is
                                    ' converted to Double and this is a numeric comparison. An
                                    ' empty or non-numeric TextBox5 throws here and ends at the
                                    ' outer Catch. The limit is TextBox5 × 1000: with TextBox5 at
                                    ' 0.3, any entry under 300 makes parameter 15 absent.
                                    If TextBox1.Text < TextBox5.Text * 500 + TextBox5.Text * 500 Then
                                        Form1.vardynamicblockpropertiesBlPAM(15).value = 0.0001
                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(15).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000
                                    End If
                                    ' Only a real length gets an offset that depends on the post
                                    ' type. ComboBox6 index 0 puts half of TextBox5 (scaled) into
                                    ' parameter 35, and index 1 puts it into parameter 46. The
                                    ' other parameter gets 0.0001 × MASHTAB. With TextBox5 at 0.3
                                    ' and MASHTAB 1 the offset is 0.15. Any other index leaves
                                    ' both parameters unchanged.
                                    If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then ' параметр 15 - приведённая, параметр 35: длина траверсы, параметр 46: Расстояние от задней точки блока до точки крепления подкоса.
                                        If ComboBox6.SelectedIndex = 0 Then 'деревянные стойки
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = TextBox5.Text * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                        End If
                                        If ComboBox6.SelectedIndex = 1 Then ' железобетонные стойки
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = TextBox5.Text * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                        End If

                                    Else 'то подпорка или блок с двумя стойками
                                        ' An absent length collapses both offsets to 0.0001 ×
                                        ' MASHTAB whatever ComboBox6 shows.
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                    End If
                                Else
                                    ' Parameter 15 already holds a real length here. Unlike the
                                    ' branch above, an entry under the limit leaves every
                                    ' parameter as it was instead of marking it absent.
                                    If TextBox1.Text >= TextBox5.Text * 500 + TextBox5.Text * 500 Then
                                        ' When parameters 52 and 54 are within 0.1 of each other,
                                        ' both take the full entry and 15 takes half. For example,
                                        ' 2000 with MASHTAB 1 gives 52 = 54 = 2.0 and 15 = 1.0,
                                        ' which keeps the 52 ≥ 2 × 15 test true on the next edit.
                                        If Math.Abs(Form1.vardynamicblockpropertiesBlPAM(52).value - Form1.vardynamicblockpropertiesBlPAM(54).value) < 0.1 Then
                                            Form1.vardynamicblockpropertiesBlPAM(15).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 2000
                                            Form1.vardynamicblockpropertiesBlPAM(52).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000
                                            Form1.vardynamicblockpropertiesBlPAM(54).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000
                                        Else '<<то блок паралл. блок или блок с двумя стойками
                                            ' And is evaluated before Or, so the test reads (P44 <
                                            ' 0.1 And P31 < 0.1) Or P13 > 0.2. When it holds, 15
                                            ' gets half the entry and 52 the full entry, as above,
                                            ' but 54 is left untouched.
                                            If Form1.vardynamicblockpropertiesBlPAM(44).value < 0.1 And Form1.vardynamicblockpropertiesBlPAM(31).value < 0.1 Or Form1.vardynamicblockpropertiesBlPAM(13).value > 0.2 Then ' блок с 2 стойками

                                                Form1.vardynamicblockpropertiesBlPAM(15).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 2000
                                                Form1.vardynamicblockpropertiesBlPAM(52).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000

                                            Else  ' паралл блок
                                                ' Otherwise 15 takes the full entry and 52 twice
                                                ' that: 2000 gives 15 = 2.0 and 52 = 4.0, so 52 = 2
                                                ' × 15 still holds.
                                                Form1.vardynamicblockpropertiesBlPAM(15).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000
                                                Form1.vardynamicblockpropertiesBlPAM(52).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 500
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' Second rule set. Mozhno = 1 stops the control writes below from
                                ' re-running this handler. The inner Try swallows their failures,
                                ' so the reset to 0 after it is still reached.
                                Mozhno = 1
                                Try
                                    Dim pp As String = TextBox7.Text
                                    ' TextBox7 is the second post size and takes TextBox5's value
                                    ' when blank. The limit becomes TextBox5 × 500 + TextBox7 ×
                                    ' 500, so 0.3 and 0.2 give 250.
                                    If pp = "" Then pp = TextBox5.Text
                                    If TextBox1.Text < TextBox5.Text * 500 + pp * 500 Then
                                        Form1.vardynamicblockpropertiesBlPAM(15).value = 0.0001
                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(15).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000


                                    End If

                                    ' When parameters 15 and 13 both hold no length, the post-type
                                    ' and second-size controls are disabled and cleared. Otherwise
                                    ' they are enabled and TextBox7 is refilled with pp.
                                    If Form1.vardynamicblockpropertiesBlPAM(15).value < 0.1 And Form1.vardynamicblockpropertiesBlPAM(13).value < 0.1 Then
                                        ComboBox6.Enabled = False
                                        TextBox7.Enabled = False
                                        ComboBox6.Text = Nothing
                                        TextBox7.Text = ""
                                    Else
                                        ComboBox6.Enabled = True
                                        TextBox7.Enabled = True
                                        TextBox7.Text = pp
                                        ' ComboBox6 takes ComboBox4's index unless ComboBox4 is at
                                        ' index 2. In that case an existing ComboBox6 choice is
                                        ' kept and only an empty one defaults to index 0.
                                        If ComboBox4.SelectedIndex <> 2 Then
                                            ComboBox6.SelectedIndex = ComboBox4.SelectedIndex
                                        Else
                                            If ComboBox6.SelectedIndex = -1 Then ComboBox6.SelectedIndex = 0
                                        End If


                                    End If
                                Catch ex As Exception

                                End Try
                                Mozhno = 0
                                ' Same offset rule as the first set, but it uses half of TextBox7.
                                ' Parameter 15 is above 0.1 here, so TextBox7 was refilled rather
                                ' than cleared, unless the inner Try failed first. A non-numeric
                                ' TextBox7 throws to the outer Catch.
                                If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then ' параметр 15 - приведённая, параметр 35: длина траверсы, параметр 46: Расстояние от задней точки блока до точки крепления подкоса.
                                    If ComboBox6.SelectedIndex = 0 Then 'деревянные стойки
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = CDbl(TextBox7.Text) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                    End If
                                    If ComboBox6.SelectedIndex = 1 Then ' железобетонные стойки
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = CDbl(TextBox7.Text) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                    End If
                                Else
                                    Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                    Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                End If
                            End If
                            ' The single-block koffBL 5 path ends with PROVERKA and then Update on
                            ' Form1.BlockPAM. Nothing is written to masBLOCK2023 or passed to
                            ' SOHRAN2023 here.
                            Call PROVERKA()
                            Form1.BlockPAM.Update()
                        End If
                    End If

                    ' For koffBL 50, Label1's caption decides what TextBox1 means: either a post
                    ' spacing, or the first of two brace lengths with TextBox2 as the second.
                    If Form1.koffBL = 50 Then

                        If TextBox1.Text <> "" Then
                            ' Spacing mode: parameter 18 gets half of the scaled entry and 52 the
                            ' full value, so 1500 with MASHTAB 1 gives 0.75 and 1.5. The raw text
                            ' goes to column 38 of the current row, and SOHRAN2023 stores the
                            ' block.
                            If Label1.Text = "1. L между стойками, мм" Then
                                Form1.vardynamicblockpropertiesBlPAM(18).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 2000
                                Form1.vardynamicblockpropertiesBlPAM(52).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000
                                Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38) = TextBox1.Text
                                Call Корректировка_новая.SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                            Else

                                ' Brace mode. rrr and rrr2 start at 0, so a failed parse leaves
                                ' that brace absent instead of stopping the run.
                                Dim rrr As Double = 0
                                Dim rrr2 As Double = 0
                                Mozhno = 1
                                Try
                                    Try
                                        rrr = CDbl(TextBox1.Text)
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ' A zero first brace skips reading TextBox2 at this point.
                                        If rrr = 0 Then
                                            rrr2 = 0
                                        Else
                                            rrr2 = CDbl(TextBox2.Text)
                                        End If

                                    Catch ex As Exception

                                    End Try


                                    ' pp is TextBox7, or TextBox5 when TextBox7 is blank, and it
                                    ' feeds the same limit as in the koffBL 5 rules.
                                    Dim pp As String = TextBox7.Text
                                    If pp = "" Then pp = TextBox5.Text
                                    ' From here rrr and rrr2 are recomputed from the text boxes,
                                    ' and an entry under the limit becomes 0. The values parsed
                                    ' above survive only if a comparison here throws. An empty
                                    ' TextBox2 counts as a second brace of 0.
                                    If TextBox1.Text < TextBox5.Text * 500 + pp * 500 Then
                                        rrr = 0
                                    Else
                                        rrr = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000
                                    End If
                                    If TextBox2.Text = "" OrElse TextBox2.Text < TextBox5.Text * 500 + pp * 500 Then
                                        rrr2 = 0
                                    Else
                                        rrr2 = CDbl(TextBox2.Text) * Form1.MASHTAB / 1000
                                    End If






                                    ' The controls are disabled and cleared only when both braces
                                    ' are absent.
                                    If rrr < 0.1 And rrr2 < 0.1 Then
                                        ComboBox6.Enabled = False
                                        TextBox7.Enabled = False
                                        ComboBox6.Text = Nothing
                                        TextBox7.Text = ""
                                    Else
                                        ComboBox6.Enabled = True
                                        TextBox7.Enabled = True
                                        TextBox7.Text = pp
                                        If ComboBox4.SelectedIndex <> 2 Then
                                            ComboBox6.SelectedIndex = ComboBox4.SelectedIndex
                                        Else
                                            If ComboBox6.SelectedIndex = -1 Then ComboBox6.SelectedIndex = 0
                                        End If

                                    End If

                                    ' ir is the block's type name. The base name is one of four,
                                    ' chosen by ComboBox5V being at index 1 and Button100 showing
                                    ' "ВКЛ". The brace count below then swaps in the one- or
                                    ' two-brace name for the same two choices. For example, rrr
                                    ' 1.5 and rrr2 0 with ComboBox5V at index 0 and Button100 not
                                    ' showing "ВКЛ" gives "2. Стойка + 1 подкос".
                                    Dim ir As String = "1. Стойка"
                                    If Корректировка_новая.ComboBox5V.SelectedIndex = 1 Then ' присоеденяем удаляем стойку
                                        ir = "12. Существующая стойка"
                                        If Корректировка_новая.Button100.Text = "ВКЛ" Then ir = "15. Существующая стойка (выноска)"
                                    Else
                                        If Корректировка_новая.Button100.Text = "ВКЛ" Then ir = "8. Стойка (выноска)"
                                    End If

                                    ' With no brace, the base name chosen above stays.
                                    If rrr = 0 And rrr2 = 0 Then

                                    Else
                                        If rrr <> 0 And rrr2 <> 0 Then
                                            ir = "3. Стойка + 2 подкоса"
                                            If Корректировка_новая.ComboBox5V.SelectedIndex = 1 Then ' присоеденяем удаляем стойку
                                                ir = "14. Существующая стойка + 2 подкоса"
                                                If Корректировка_новая.Button100.Text = "ВКЛ" Then ir = "17. Существующая стойка + 2 подкоса (выноска)"
                                            Else
                                                If Корректировка_новая.Button100.Text = "ВКЛ" Then ir = "10. Стойка + 2 подкоса (выноска)"
                                            End If
                                        Else
                                            ir = "2. Стойка + 1 подкос"
                                            If Корректировка_новая.ComboBox5V.SelectedIndex = 1 Then ' присоеденяем удаляем стойку
                                                ir = "13. Существующая стойка + 1 подкос"
                                                If Корректировка_новая.Button100.Text = "ВКЛ" Then ir = "16. Существующая стойка + 1 подкос (выноска)"
                                            Else
                                                If Корректировка_новая.Button100.Text = "ВКЛ" Then ir = "9. Стойка + 1 подкос (выноска)"
                                            End If
                                        End If
                                    End If

                                    ' The name goes both to parameter 5 of the loaded block and to
                                    ' column 26 of its row.
                                    Form1.vardynamicblockpropertiesBlPAM(5).value = ir
                                    Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 26) = ir

                                    ' A lone second brace is moved into the first slot, so
                                    ' parameter 18 describes it. TextBox2 is reset to "0", and the
                                    ' TextChanged that this raises returns at once because Mozhno
                                    ' is still 1.
                                    If rrr = 0 And rrr2 <> 0 Then
                                        rrr = rrr2
                                        rrr2 = 0
                                        TextBox2.Text = "0"
                                    End If
                                    ' Parameter 18 is written only when there is a real brace;
                                    ' with none, it keeps its previous value.
                                    If rrr <> 0 Then
                                        Form1.vardynamicblockpropertiesBlPAM(18).value = rrr
                                    End If
                                Catch ex As Exception

                                End Try

                                ' Columns 38 and 39 receive the scaled values times 1000, so
                                ' MASHTAB is folded in: 1500 typed with MASHTAB 2 is stored as
                                ' "3000".
                                Mozhno = 0

                                Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38) = CStr(rrr * 1000)
                                Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 39) = CStr(rrr2 * 1000)
                                ' SOHRAN2023 receives the block and its row index only after that
                                ' row's columns are filled.
                                Call Корректировка_новая.SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                            End If


                            ' Both koffBL 50 modes finish with PROVERKA followed by Update of
                            ' Form1.BlockPAM.
                            Call PROVERKA()
                            Form1.BlockPAM.Update()

                        End If


                    End If
                Else


                    ' Batch path, taken when kolBLOK is not 1. The same rules run once per row of
                    ' masBLOCK2023.
                    If TextBox1.Text <> "" Then
                        Try

                            ' Parsing once up front sends a non-numeric entry to the Catch below
                            ' before any block is loaded or changed.
                            Dim dbl As Double = CDbl(TextBox1.Text)

                            Корректировка_новая.ProgressBar1.Visible = True
                            Корректировка_новая.ProgressBar1.Minimum = 0
                            Корректировка_новая.ProgressBar1.Maximum = Корректировка_новая.Kolvl
                            Корректировка_новая.ProgressBar1.Value = 0
                            Корректировка_новая.ProgressBar1.Step = 1

                            ' The progress bar advances one step per row. kolBLOK is set to the
                            ' row index, so every masBLOCK2023 and SOHRAN2023 access below
                            ' addresses the current block.
                            For jj As Integer = 1 To Корректировка_новая.Kolvl
                                Form1.kolBLOK = jj
                                Корректировка_новая.ProgressBar1.PerformStep()

                                ' Column 51 holds the block object and column 53 its property
                                ' array. Loading them into Form1's shared fields lets the rules
                                ' below, which read those fields, act on this row.
                                Form1.BlockPAM = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 51)
                                Form1.vardynamicblockpropertiesBlPAM = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 53)


                                ' Snapshot of the row's text columns. Column 29 (ccr2) takes
                                ' TextBox5's role and column 30 (ccr4) takes TextBox7's role in
                                ' the rules below. In the koffBL 5 path all seven values are
                                ' written back afterwards, with column 30 possibly changed to pp
                                ' or blank.
                                Dim rrr As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38)
                                Dim rrr2 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 39)
                                Dim rrr3 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 31)
                                Dim ccr As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 27)
                                Dim ccr2 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29)
                                Dim ccr3 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28)
                                Dim ccr4 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 30)

                                ' These are the koffBL 5 rules of the single-block path, but the
                                ' limit is ccr2 × 1000 instead of using TextBox5. With column 29
                                ' at 0.3 the limit is 300. A blank or non-numeric column 29 throws
                                ' to the batch Catch, and the loop stops at that row.
                                If Form1.koffBL = 5 Then
                                    If TextBox1.Text <> "" Then ' меняем L между стойками
                                        If Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * Form1.vardynamicblockpropertiesBlPAM(15).value And Form1.vardynamicblockpropertiesBlPAM(52).value > 0.1 Then


                                            If Form1.vardynamicblockpropertiesBlPAM(15).value < 0.1 Then 'ранее было 0-если подпорки нет, и менялся Lприв. значит теперь пропорционально меняем все
                                                If TextBox1.Text < ccr2 * 500 + ccr2 * 500 Then
                                                    Form1.vardynamicblockpropertiesBlPAM(15).value = 0.0001
                                                Else
                                                    Form1.vardynamicblockpropertiesBlPAM(15).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000
                                                End If
                                                If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then ' параметр 15 - приведённая, параметр 35: длина траверсы, параметр 46: Расстояние от задней точки блока до точки крепления подкоса.
                                                    If ComboBox6.SelectedIndex = 0 Then 'деревянные стойки
                                                        ' Offsets here use half of the row's column 29
                                                        ' value, scaled by MASHTAB.
                                                        Form1.vardynamicblockpropertiesBlPAM(35).value = CDbl(ccr2) * Form1.MASHTAB / 2
                                                        Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                                    End If
                                                    If ComboBox6.SelectedIndex = 1 Then ' железобетонные стойки
                                                        Form1.vardynamicblockpropertiesBlPAM(46).value = CDbl(ccr2) * Form1.MASHTAB / 2
                                                        Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                                    End If

                                                Else '<<то подпорка или блок с двумя стойками
                                                    Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                                    Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                                End If
                                            Else
                                                If TextBox1.Text >= ccr2 * 500 + ccr2 * 500 Then
                                                    ' Same three cases as the single-block path: equal
                                                    ' 52 and 54, the two-post test, and otherwise 52 = 2
                                                    ' × 15.
                                                    If Math.Abs(Form1.vardynamicblockpropertiesBlPAM(52).value - Form1.vardynamicblockpropertiesBlPAM(54).value) < 0.1 Then
                                                        Form1.vardynamicblockpropertiesBlPAM(15).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 2000
                                                        Form1.vardynamicblockpropertiesBlPAM(52).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000
                                                        Form1.vardynamicblockpropertiesBlPAM(54).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000
                                                    Else '<<то блок паралл. блок или блок с двумя стойками
                                                        If Form1.vardynamicblockpropertiesBlPAM(44).value < 0.1 And Form1.vardynamicblockpropertiesBlPAM(31).value < 0.1 Or Form1.vardynamicblockpropertiesBlPAM(13).value > 0.2 Then ' блок с 2 стойками

                                                            Form1.vardynamicblockpropertiesBlPAM(15).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 2000
                                                            Form1.vardynamicblockpropertiesBlPAM(52).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000

                                                        Else  ' паралл блок
                                                            Form1.vardynamicblockpropertiesBlPAM(15).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000
                                                            Form1.vardynamicblockpropertiesBlPAM(52).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 500
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Else
                                            ' Mozhno guards the control writes as before. The
                                            ' inner Try swallows their failures, so the reset
                                            ' afterwards is still reached.
                                            Mozhno = 1
                                            Try

                                                ' pp is the row's column 30, or column 29 when
                                                ' column 30 is blank, so the limit is ccr2 × 500 +
                                                ' pp × 500.
                                                Dim pp As String = ccr4
                                                If pp = "" Then pp = ccr2
                                                If TextBox1.Text < ccr2 * 500 + pp * 500 Then
                                                    Form1.vardynamicblockpropertiesBlPAM(15).value = 0.0001
                                                Else
                                                    Form1.vardynamicblockpropertiesBlPAM(15).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000


                                                End If


                                                ' Every row shares the same controls, so they are
                                                ' rewritten for each block and end up showing the
                                                ' last row processed. ccr4 follows the same choice,
                                                ' blank or pp, and is stored back to column 30.
                                                If Form1.vardynamicblockpropertiesBlPAM(15).value < 0.1 And Form1.vardynamicblockpropertiesBlPAM(13).value < 0.1 Then
                                                    ComboBox6.Enabled = False
                                                    TextBox7.Enabled = False
                                                    ComboBox6.Text = Nothing
                                                    TextBox7.Text = ""
                                                    ccr4 = ""
                                                Else
                                                    ComboBox6.Enabled = True
                                                    TextBox7.Enabled = True
                                                    TextBox7.Text = pp
                                                    ccr4 = pp
                                                    ' Unlike the single-block path, ComboBox6 is chosen
                                                    ' from ComboBox4's text: "Квадратная" sets
                                                    ' "Квадратный" and "Круглая" sets "Круглый". Any
                                                    ' other text keeps an existing choice or defaults to
                                                    ' index 0.
                                                    If ComboBox4.Text = "Квадратная" Or ComboBox4.Text = "Круглая" Then
                                                        If ComboBox4.Text = "Квадратная" Then ComboBox6.Text = "Квадратный"
                                                        If ComboBox4.Text = "Круглая" Then ComboBox6.Text = "Круглый"
                                                    Else
                                                        If ComboBox6.SelectedIndex = -1 Then ComboBox6.SelectedIndex = 0
                                                    End If


                                                End If
                                            Catch ex As Exception

                                            End Try


                                            Mozhno = 0
                                            ' Offsets use half of ccr4. When ccr4 was blanked,
                                            ' parameter 15 is under 0.1, so this CDbl is not
                                            ' reached.
                                            If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then ' параметр 15 - приведённая, параметр 35: длина траверсы, параметр 46: Расстояние от задней точки блока до точки крепления подкоса.
                                                If ComboBox6.SelectedIndex = 0 Then 'деревянные стойки
                                                    Form1.vardynamicblockpropertiesBlPAM(35).value = CDbl(ccr4) * Form1.MASHTAB / 2
                                                    Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                                End If
                                                If ComboBox6.SelectedIndex = 1 Then ' железобетонные стойки
                                                    Form1.vardynamicblockpropertiesBlPAM(46).value = CDbl(ccr4) * Form1.MASHTAB / 2
                                                    Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                                End If
                                            Else
                                                Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                                Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                            End If

                                        End If

                                        Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38) = rrr
                                        Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 39) = rrr2
                                        Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 31) = rrr3
                                        Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 27) = ccr
                                        Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29) = ccr2
                                        Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28) = ccr3
                                        Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 30) = ccr4
                                    End If
                                End If
                                ' koffBL 50 for each row. Spacing mode matches the single-block
                                ' path and saves every row through SOHRAN2023.
                                If Form1.koffBL = 50 Then

                                    If TextBox1.Text <> "" Then
                                        If Label1.Text = "1. L между стойками, мм" Then
                                            Form1.vardynamicblockpropertiesBlPAM(18).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 2000
                                            Form1.vardynamicblockpropertiesBlPAM(52).value = CDbl(TextBox1.Text) * Form1.MASHTAB / 1000
                                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38) = TextBox1.Text
                                            Call Корректировка_новая.SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                                        Else

                                            ' Brace mode for each row: rrrN comes from TextBox1
                                            ' and is the same for every row, while rrr2N comes
                                            ' from the row's column 39.
                                            Dim rrrN As Double = 0
                                            Dim rrr2N As Double = 0
                                            Mozhno = 1
                                            Try
                                                Try
                                                    rrrN = CDbl(TextBox1.Text)
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    If rrrN = 0 Then
                                                        rrr2N = 0
                                                    Else
                                                        rrr2N = CDbl(rrr2)

                                                    End If


                                                Catch ex As Exception

                                                End Try


                                                Dim pp As String = ccr4
                                                If pp = "" Then pp = ccr2
                                                ' rrrN is still the raw typed number here, so it is
                                                ' tested against the row's limit before scaling. For
                                                ' example, column 29 at 0.3 and pp at 0.2 give a
                                                ' limit of 250.
                                                If rrrN < CDbl(ccr2) * 500 + CDbl(pp) * 500 Then
                                                    rrrN = 0
                                                Else
                                                    rrrN = rrrN * Form1.MASHTAB / 1000
                                                End If
                                                ' The second brace comes from this block's stored
                                                ' column 39, not from TextBox2. Only the first brace
                                                ' takes the typed value, so every block gets the
                                                ' same first brace and keeps its own second. An
                                                ' empty column 39 counts as a second brace of 0.
                                                If rrr2 = "" OrElse CDbl(rrr2) / Form1.MASHTAB < CDbl(ccr2) * 500 + CDbl(pp) * 500 Then
                                                    rrr2N = 0
                                                Else
                                                    ' Column 39 already includes MASHTAB, being a scaled
                                                    ' value × 1000. So it is divided by MASHTAB for the
                                                    ' limit test and only by 1000 here: a stored 3000
                                                    ' with MASHTAB 2 tests as 1500 and becomes 3.0.
                                                    rrr2N = CDbl(rrr2) / 1000
                                                End If
                                                ' Same control rule as the single-block brace mode:
                                                ' disabled and cleared only when both braces are
                                                ' absent.
                                                If rrrN < 0.1 And rrr2N < 0.1 Then
                                                    ComboBox6.Enabled = False
                                                    TextBox7.Enabled = False
                                                    ComboBox6.Text = Nothing
                                                    TextBox7.Text = ""
                                                Else
                                                    ComboBox6.Enabled = True
                                                    TextBox7.Enabled = True

                                                    TextBox7.Text = pp

                                                    If ComboBox4.Text = "Квадратная" Or ComboBox4.Text = "Круглая" Then
                                                        If ComboBox4.Text = "Квадратная" Then ComboBox6.Text = "Квадратный"
                                                        If ComboBox4.Text = "Круглая" Then ComboBox6.Text = "Круглый"
                                                    Else
                                                        If ComboBox6.SelectedIndex = -1 Then ComboBox6.SelectedIndex = 0
                                                    End If
                                                End If

                                                ' Type name chosen exactly as in the single-block
                                                ' brace mode, from ComboBox5V, Button100 and the
                                                ' brace count.
                                                Dim ir As String = "1. Стойка"
                                                If Корректировка_новая.ComboBox5V.SelectedIndex = 1 Then ' присоеденяем удаляем стойку
                                                    ir = "12. Существующая стойка"
                                                    If Корректировка_новая.Button100.Text = "ВКЛ" Then ir = "15. Существующая стойка (выноска)"
                                                Else
                                                    If Корректировка_новая.Button100.Text = "ВКЛ" Then ir = "8. Стойка (выноска)"
                                                End If

                                                If rrrN = 0 And rrr2N = 0 Then

                                                Else
                                                    If rrrN <> 0 And rrr2N <> 0 Then
                                                        ir = "3. Стойка + 2 подкоса"
                                                        If Корректировка_новая.ComboBox5V.SelectedIndex = 1 Then ' присоеденяем удаляем стойку
                                                            ir = "14. Существующая стойка + 2 подкоса"
                                                            If Корректировка_новая.Button100.Text = "ВКЛ" Then ir = "17. Существующая стойка + 2 подкоса (выноска)"
                                                        Else
                                                            If Корректировка_новая.Button100.Text = "ВКЛ" Then ir = "10. Стойка + 2 подкоса (выноска)"
                                                        End If
                                                    Else
                                                        ir = "2. Стойка + 1 подкос"
                                                        If Корректировка_новая.ComboBox5V.SelectedIndex = 1 Then ' присоеденяем удаляем стойку
                                                            ir = "13. Существующая стойка + 1 подкос"
                                                            If Корректировка_новая.Button100.Text = "ВКЛ" Then ir = "16. Существующая стойка + 1 подкос (выноска)"
                                                        Else
                                                            If Корректировка_новая.Button100.Text = "ВКЛ" Then ir = "9. Стойка + 1 подкос (выноска)"
                                                        End If
                                                    End If
                                                End If

                                                Form1.vardynamicblockpropertiesBlPAM(5).value = ir
                                                Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 26) = ir

                                                ' A lone second brace moves into the first slot and
                                                ' TextBox2 is reset. While Mozhno is 1, the
                                                ' TextChanged this raises does nothing.
                                                If rrrN = 0 And rrr2N <> 0 Then
                                                    rrrN = rrr2N
                                                    rrr2N = 0
                                                    TextBox2.Text = "0"
                                                End If
                                                If rrrN <> 0 Then
                                                    Form1.vardynamicblockpropertiesBlPAM(18).value = rrrN
                                                End If
                                            Catch ex As Exception

                                            End Try


                                            ' Each row's columns 38 and 39 are rewritten and the
                                            ' row is saved before the next pass loads another
                                            ' block.
                                            Mozhno = 0


                                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38) = CStr(rrrN * 1000)
                                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 39) = CStr(rrr2N * 1000)
                                            Call Корректировка_новая.SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                                        End If
                                    End If
                                End If

                            Next
                            ' After the loop, Update and PROVERKA run once, on the BlockPAM loaded
                            ' for the last row.
                            Form1.BlockPAM.Update()
                            Call PROVERKA()
                            ' kolBLOK ends at 2 after success and after failure. Since only 1
                            ' selects single-block mode, the next edit takes the batch path again.
                            Form1.kolBLOK = 2
                            Корректировка_новая.ProgressBar1.Visible = False
                            Корректировка_новая.ProgressBar1.Value = 0
                        Catch ex As Exception
                            Form1.kolBLOK = 2
                            Корректировка_новая.ProgressBar1.Visible = False
                            Корректировка_новая.ProgressBar1.Value = 0
                        End Try
                    End If

                End If
            End If
        Catch ex As Exception
            Корректировка_новая.ProgressBar1.Visible = False
            Корректировка_новая.ProgressBar1.Value = 0
        End Try
    End Sub


End Class
