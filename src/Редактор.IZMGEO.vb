' Looks up one catalogue row for the selected editor row and turns its coded text into sizes on a
' late-bound set of block properties. The search finds the row K in
' Первоначальная_База.DataGridView3 whose two key columns match row i of DataGridView1, then runs
' four stages in a fixed order, each inside its own Try. Column 19 fills the two widths
' (TextBox15, TextBox17) and their placements (ComboBox12, ComboBox15), and columns 5, 8 and 18
' fill the sizes TextBox4, TextBox5 and TextBox13 and the mode string ReZHIM. The third stage
' scales those text values by Form1.MASHTAB into property indexes 13, 15, 50, 52, 54 and 56, and
' the last stage reads those indexes back to place the widths in 31, 33, 35, 44, 46, 48 and 58.
' The form's controls are the shared state between stages, so a control that a stage does not set
' keeps its text from an earlier call.
Imports TELREVAN.Редактор

Partial Public Class Редактор
    Inherits Form


    ''' <summary>
    ''' Looks up the catalogue row for row i of DataGridView1 and applies it to
    ''' vardynamicblockpropertiesBl, which is used late-bound: every index touched here must already
    ''' hold an item with a settable value member. Neither argument is reassigned, so ByRef has no
    ''' effect on the caller. If no catalogue row matches, no text box, combo box or property is
    ''' changed.
    ''' </summary>
    Public Sub IZMGEO(ByRef i As Integer, ByRef vardynamicblockpropertiesBl As Object)
        Try
            ' Linear scan; the Exit For at the end of the match body means only the first matching
            ' row is applied, so later rows with the same keys are ignored.
            For K As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                ' A row matches when its column WM_SETREDRAW equals column 8 of row i and its
                ' column 1 equals column 10. Both are late-bound Object comparisons, and because
                ' And does not short-circuit, both are always evaluated.
                If Первоначальная_База.DataGridView3(WM_SETREDRAW, K).Value = DataGridView1(8, i).Value And Первоначальная_База.DataGridView3(1, K).Value = DataGridView1(10, i).Value Then

                    Try 'если существует информация о коробе нарезаем ее и выдергиваем ширину
                        ' Column 19 holds the width codes: empty, a single code, "code*size" or
                        ' "code*size*code*size". Sizes are divided by 1000 before they go into the
                        ' text boxes, so "1*300" yields index 1 on both combo boxes and 0.3 in
                        ' TextBox15 and TextBox17. An empty cell gives width 1 and index 0 on both
                        ' sides.
                        If Первоначальная_База.DataGridView3(19, K).Value = "" Then
                            TextBox15.Text = "1"
                            ComboBox12.SelectedIndex = 0
                            TextBox17.Text = "1"
                            ComboBox15.SelectedIndex = 0
                        Else
                            ' Without an asterisk the cell is a bare code: "0" selects index 0 on
                            ' both combo boxes and any other text selects index 1, and both widths
                            ' become 1.
                            If Not Первоначальная_База.DataGridView3(19, K).Value.ToString().Contains("*") Then
                                If Первоначальная_База.DataGridView3(19, K).Value = "0" Then 'если ПИ_Кабель
                                    TextBox15.Text = "1"
                                    ComboBox12.SelectedIndex = 0
                                    TextBox17.Text = "1"
                                    ComboBox15.SelectedIndex = 0
                                Else 'если все остальные
                                    TextBox15.Text = "1"
                                    ComboBox12.SelectedIndex = 1
                                    TextBox17.Text = "1"
                                    ComboBox15.SelectedIndex = 1
                                End If
                            Else
                                ' Two-part values apply one code and one size to both sides.
                                ' Four-part values set the first side from parts 0 and 1 and the
                                ' second side from parts 2 and 3. Any other part count, or a code
                                ' that is not tested, leaves the affected controls as they were
                                ' after the previous call.
                                Dim mas5 As String() = Первоначальная_База.DataGridView3(19, K).Value.ToString().Split("*")
                                If mas5.Length = 2 Then 'если ПИ_Кабель или Плотный_пучок
                                    If mas5(0) = "0" Then
                                        ComboBox12.SelectedIndex = 0
                                        ' The String / Integer division converts mas5(1) to a
                                        ' number implicitly. A non-numeric size throws, and the
                                        ' catch below skips the rest of this stage.
                                        TextBox15.Text = mas5(1) / 1000
                                        ComboBox15.SelectedIndex = 0
                                        TextBox17.Text = mas5(1) / 1000
                                    Else
                                        ComboBox12.SelectedIndex = 1
                                        TextBox15.Text = mas5(1) / 1000
                                        ComboBox15.SelectedIndex = 1
                                        TextBox17.Text = mas5(1) / 1000
                                    End If

                                End If
                                ' The first side accepts codes 0, 1 and 2, while the second side
                                ' accepts only 0 and 1, so this method never moves ComboBox15 to
                                ' index 2.
                                If mas5.Length = 4 Then 'если все остальные
                                    If mas5(0) = "0" Then
                                        ComboBox12.SelectedIndex = 0
                                        TextBox15.Text = mas5(1) / 1000
                                    End If
                                    If mas5(0) = "1" Then
                                        ComboBox12.SelectedIndex = 1
                                        TextBox15.Text = mas5(1) / 1000
                                    End If
                                    If mas5(0) = "2" Then
                                        ComboBox12.SelectedIndex = 2
                                        TextBox15.Text = mas5(1) / 1000
                                    End If
                                    If mas5(2) = "0" Then
                                        ComboBox15.SelectedIndex = 0
                                        TextBox17.Text = mas5(3) / 1000
                                    End If
                                    If mas5(2) = "1" Then
                                        ComboBox15.SelectedIndex = 1
                                        TextBox17.Text = mas5(3) / 1000
                                    End If
                                End If
                            End If


                        End If

                    Catch ex As Exception

                    End Try

                    ' ReZHIM stays empty unless a mode code from column 18 is recognised, and the
                    ' empty value has its own branch in the property stage below. Only mode 9 sets
                    ' DOBAVKA.
                    Dim ReZHIM As String = ""
                    Dim DOBAVKA As Double = 0
                    Try

                        ' Column 8 is split on "^" and only its first piece is read. For type 3
                        ' that piece may itself be "a*b", which puts b in TextBox4 and a in
                        ' TextBox5.
                        Dim mas1 As String() = Первоначальная_База.DataGridView3(8, K).Value.ToString().Split("^")
                        ' Column 5 selects the type: "1" or any number above 3 goes here, and "2"
                        ' and "3" have their own blocks. For a value such as "0", none of the
                        ' three blocks runs, so TextBox4, TextBox5 and TextBox13 keep their
                        ' previous text and ReZHIM stays empty. A non-numeric value other than "1"
                        ' makes CDbl throw, which skips all three blocks.
                        If Первоначальная_База.DataGridView3(5, K).Value = "1" Or CDbl(Первоначальная_База.DataGridView3(5, K).Value) > 3 Then 'если ПИ_Кабель
                            ' With no mode in column 18 all three sizes are zero. The property
                            ' stage then gives indexes 15 and 13 the value 0.0001 whenever the
                            ' width threshold is positive.
                            If Первоначальная_База.DataGridView3(18, K).Value = "" Then
                                TextBox4.Text = "0"
                                TextBox5.Text = "0"
                                TextBox13.Text = "0"
                            Else
                                ' Column 18 is "mode*value". Modes 0 and 1 take the value as
                                ' TextBox4 and mode 2 takes it as TextBox13. Modes 4 and 5 take
                                ' TextBox4 from column 8 and the value as TextBox13, and mode 5
                                ' also copies column 8 into TextBox5. A cell that does not split
                                ' into exactly two parts reaches the Else branch, where only mode
                                ' 3 is recognised; an unrecognised code leaves ReZHIM empty and
                                ' the text boxes unchanged.
                                Dim mas4 As String() = Первоначальная_База.DataGridView3(18, K).Value.Split("*")
                                If mas4.Length = 2 Then
                                    If mas4(0) = "0" Then
                                        ReZHIM = "0"
                                        TextBox4.Text = mas4(1)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = "0"
                                    End If
                                    If mas4(0) = "1" Then
                                        ReZHIM = "1"
                                        TextBox4.Text = mas4(1)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = "0"
                                    End If
                                    If mas4(0) = "2" Then
                                        ReZHIM = "2"
                                        TextBox4.Text = "0"
                                        TextBox5.Text = "0"
                                        TextBox13.Text = mas4(1)
                                    End If
                                    If mas4(0) = "4" Then
                                        ReZHIM = "4"
                                        TextBox4.Text = mas1(0)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = mas4(1)
                                    End If
                                    If mas4(0) = "5" Then
                                        ReZHIM = "5"
                                        TextBox4.Text = mas1(0)
                                        TextBox5.Text = mas1(0)
                                        TextBox13.Text = mas4(1)
                                    End If
                                Else
                                    If mas4(0) = "3" Then
                                        ReZHIM = "3"
                                        TextBox4.Text = mas1(0)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = "0"
                                    End If
                                End If
                            End If
                        End If
                        ' For type 2, an empty column 18 still takes the length from column 8,
                        ' unlike the branch above. Modes 4, 8 and 9 need "mode*value": mode 8 puts
                        ' the value in TextBox5, and mode 9 stores it in DOBAVKA for the angle
                        ' calculation. Modes 3 and 10 are recognised only when the cell does not
                        ' split into two parts.
                        If Первоначальная_База.DataGridView3(5, K).Value = "2" Then 'если ПИ_Плоский_кабель
                            If Первоначальная_База.DataGridView3(18, K).Value = "" Then
                                TextBox4.Text = mas1(0)
                                TextBox5.Text = "0"
                                TextBox13.Text = "0"
                            Else
                                Dim mas4 As String() = Первоначальная_База.DataGridView3(18, K).Value.Split("*")
                                If mas4.Length = 2 Then
                                    If mas4(0) = "4" Then
                                        ReZHIM = "4"
                                        TextBox4.Text = mas1(0)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = mas4(1)
                                    End If
                                    If mas4(0) = "8" Then
                                        ReZHIM = "8"
                                        Dim KOLOD As Integer = 0
                                        TextBox4.Text = mas1(KOLOD)
                                        TextBox5.Text = mas4(1)
                                        TextBox13.Text = "0"
                                    End If
                                    If mas4(0) = "9" Then
                                        ReZHIM = "9"
                                        ' DOBAVKA is a Double, so the string is converted
                                        ' implicitly. A non-numeric value throws before TextBox4
                                        ' and TextBox5 are set, although ReZHIM is already "9" at
                                        ' that point.
                                        DOBAVKA = mas4(1)
                                        Dim KOLOD As Integer = 0
                                        TextBox4.Text = mas1(KOLOD)
                                        TextBox5.Text = mas1(KOLOD)
                                        TextBox13.Text = "0"
                                    End If
                                Else
                                    If mas4(0) = "3" Then
                                        ReZHIM = "3"
                                        TextBox4.Text = mas1(0)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = "0"
                                    End If
                                    If mas4(0) = "10" Then
                                        ReZHIM = "10"
                                        TextBox4.Text = mas1(0)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = "0"
                                    End If
                                End If
                            End If
                        End If
                        ' For type 3 with no mode, or with modes 6 and 7, a plain column 8 value
                        ' is used for both TextBox4 and TextBox5. A value "a*b" splits into
                        ' TextBox4 = b and TextBox5 = a, so "400*600" gives 600 and 400.
                        If Первоначальная_База.DataGridView3(5, K).Value = "3" Then 'если ПИ_Плотный_пучок
                            If Первоначальная_База.DataGridView3(18, K).Value = "" Then
                                Dim KOL As Integer = 0
                                If Not mas1(KOL).Contains("*") Then
                                    TextBox4.Text = mas1(KOL)
                                    TextBox5.Text = mas1(KOL)
                                    TextBox13.Text = "0"
                                Else
                                    Dim mas2 As String() = mas1(KOL).Split("*")
                                    TextBox4.Text = mas2(1)
                                    TextBox5.Text = mas2(0)
                                    TextBox13.Text = "0"
                                End If

                            Else
                                ' Modes 5, 8, 9 and 7 require "mode*value", and mode 7 ignores the
                                ' value after the asterisk. Mode 6 is recognised only when column
                                ' 18 does not split into exactly two parts.
                                Dim mas4 As String() = Первоначальная_База.DataGridView3(18, K).Value.Split("*")
                                If mas4.Length = 2 Then
                                    If mas4(0) = "5" Then
                                        ReZHIM = "5"
                                        Dim KOLOD As Integer = 0
                                        TextBox4.Text = mas1(KOLOD)
                                        TextBox5.Text = "0"
                                        TextBox13.Text = mas4(1)

                                    End If
                                    If mas4(0) = "8" Then
                                        ReZHIM = "8"
                                        Dim KOLOD As Integer = 0
                                        TextBox4.Text = mas1(KOLOD)
                                        TextBox5.Text = mas4(1)
                                        TextBox13.Text = "0"

                                    End If
                                    If mas4(0) = "9" Then
                                        ' Here DOBAVKA is converted before ReZHIM is set, so a
                                        ' non-numeric value leaves ReZHIM empty, unlike the type 2
                                        ' branch.
                                        DOBAVKA = mas4(1)
                                        ReZHIM = "9"
                                        Dim KOLOD As Integer = 0
                                        TextBox4.Text = mas1(KOLOD)
                                        TextBox5.Text = mas1(KOLOD)
                                        TextBox13.Text = "0"

                                    End If
                                    If mas4(0) = "7" Then
                                        Dim KOLOD As Integer = 0
                                        ReZHIM = "7"
                                        If Not mas1(KOLOD).Contains("*") Then
                                            TextBox4.Text = mas1(KOLOD)
                                            TextBox5.Text = mas1(KOLOD)
                                            TextBox13.Text = "0"
                                        Else
                                            Dim mas2 As String() = mas1(KOLOD).Split("*")
                                            TextBox4.Text = mas2(1)
                                            TextBox5.Text = mas2(0)
                                            TextBox13.Text = "0"
                                        End If
                                    End If
                                Else
                                    If mas4(0) = "6" Then
                                        Dim KOLOD As Integer = 0
                                        ReZHIM = "6"
                                        If Not mas1(KOLOD).Contains("*") Then
                                            TextBox4.Text = mas1(KOLOD)
                                            TextBox5.Text = mas1(KOLOD)
                                            TextBox13.Text = "0"
                                        Else
                                            Dim mas2 As String() = mas1(KOLOD).Split("*")
                                            TextBox4.Text = mas2(1)
                                            TextBox5.Text = mas2(0)
                                            TextBox13.Text = "0"
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    ' The scale is read once from Form1 and multiplies every size written to the
                    ' block. Lengths from the text boxes are then divided by 1000, or by 2000
                    ' where a half value is written.
                    Dim MASHTAB As Double = Form1.MASHTAB
                    Try

                        'если есть в семейства упаковка и пот.пучок 
                        vardynamicblockpropertiesBl(52).value = vardynamicblockpropertiesBl(15).value
                        ' Together with the previous line, this gives indexes 52 and 54 the value
                        ' index 15 held before this call. When NOVIYBlock equals 1, modes 4, 5, 8
                        ' and 10 overwrite 52 and modes 4 and 10 overwrite 54. Otherwise the old
                        ' copy remains and is used by the comparisons in the width stage.
                        vardynamicblockpropertiesBl(54).value = vardynamicblockpropertiesBl(15).value

                        ' Index 56 defaults to a right angle in radians (π/2 ≈ 1.5708), and only
                        ' mode 9 replaces it.
                        vardynamicblockpropertiesBl(56).value = (90 / 180) * Math.PI


                        ' The empty mode and modes 6 and 7 share one rule for indexes 15 and 13: a
                        ' length below 500 times the sum of the two widths gives 0.0001, otherwise
                        ' the result is length × MASHTAB / 1000. The text operands are converted
                        ' to numbers by late binding. With widths 1 and 1 the threshold is 1000,
                        ' so TextBox4 = "800" gives 0.0001, while "1500" with MASHTAB 2 gives 3.
                        If ReZHIM = "" Then
                            If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(15).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(15).value = TextBox4.Text * MASHTAB / 1000
                            End If
                            If TextBox5.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(13).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(13).value = TextBox5.Text * MASHTAB / 1000
                            End If
                        End If


                        ' Modes 0, 1 and 3 apply the threshold rule to index 15 only and put
                        ' 0.0001 in index 13.
                        If ReZHIM = "0" Then
                            If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(15).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(15).value = TextBox4.Text * MASHTAB / 1000
                            End If
                            vardynamicblockpropertiesBl(13).value = 0.0001
                        End If
                        If ReZHIM = "1" Then
                            If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(15).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(15).value = TextBox4.Text * MASHTAB / 1000
                            End If
                            vardynamicblockpropertiesBl(13).value = 0.0001
                        End If
                        ' Mode 2 keeps only the TextBox13 size, so both lengths get 0.0001.
                        If ReZHIM = "2" Then
                            vardynamicblockpropertiesBl(15).value = 0.0001
                            vardynamicblockpropertiesBl(13).value = 0.0001
                        End If
                        If ReZHIM = "3" Then
                            If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(15).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(15).value = TextBox4.Text * MASHTAB / 1000
                            End If
                            vardynamicblockpropertiesBl(13).value = 0.0001
                        End If
                        ' Modes 4, 5, 8, 9 and 10 change the block only when NOVIYBlock equals 1;
                        ' otherwise indexes 13 and 15 keep what they held before this call. Mode 4
                        ' halves the length into index 15 and puts the full length into 52 and 54:
                        ' TextBox4 = "1000" with MASHTAB 1 gives 0.5, 1 and 1.
                        If ReZHIM = "4" And NOVIYBlock = 1 Then

                            vardynamicblockpropertiesBl(13).value = 0.0001
                            vardynamicblockpropertiesBl(15).value = TextBox4.Text * MASHTAB / 2000
                            vardynamicblockpropertiesBl(52).value = TextBox4.Text * MASHTAB / 1000
                            vardynamicblockpropertiesBl(54).value = TextBox4.Text * MASHTAB / 1000
                        End If
                        ' Mode 5 leaves 54 at the copied old value and sets 52 to twice index 15.
                        ' With TextBox4 = "1000" and MASHTAB 1, index 15 is 1 and index 52 is 2.
                        If ReZHIM = "5" And NOVIYBlock = 1 Then
                            vardynamicblockpropertiesBl(13).value = 0.0001
                            vardynamicblockpropertiesBl(15).value = TextBox4.Text * MASHTAB / 1000
                            vardynamicblockpropertiesBl(52).value = 2 * TextBox4.Text * MASHTAB / 1000
                        End If
                        If ReZHIM = "6" Then
                            If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(15).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(15).value = TextBox4.Text * MASHTAB / 1000
                            End If
                            If TextBox5.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(13).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(13).value = TextBox5.Text * MASHTAB / 1000
                            End If
                        End If


                        If ReZHIM = "7" Then
                            If TextBox4.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(15).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(15).value = TextBox4.Text * MASHTAB / 1000
                            End If
                            If TextBox5.Text < TextBox15.Text * 500 + TextBox17.Text * 500 Then
                                vardynamicblockpropertiesBl(13).value = 0.0001
                            Else
                                vardynamicblockpropertiesBl(13).value = TextBox5.Text * MASHTAB / 1000
                            End If
                        End If

                        ' Mode 8 writes the full TextBox5 value to 13, half the length to 15 and
                        ' the full length to 52, leaving 54 at its copied value.
                        If ReZHIM = "8" And NOVIYBlock = 1 Then
                            vardynamicblockpropertiesBl(13).value = TextBox5.Text * MASHTAB / 1000
                            vardynamicblockpropertiesBl(15).value = TextBox4.Text * MASHTAB / 2000
                            vardynamicblockpropertiesBl(52).value = TextBox4.Text * MASHTAB / 1000
                        End If
                        ' Mode 9 sets both lengths, then reads index 15 back and turns DOBAVKA
                        ' into the angle at index 56, which is twice the arcsine of (DOBAVKA /
                        ' 2000) divided by index 15. With DOBAVKA 200, TextBox4 = "1000" and
                        ' MASHTAB 1, A = 0.1, asin(0.1) ≈ 0.1002 and index 56 becomes ≈ 0.2003.
                        ' When A exceeds index 15, Math.Asin returns NaN instead of throwing.
                        If ReZHIM = "9" And NOVIYBlock = 1 Then
                            vardynamicblockpropertiesBl(13).value = TextBox5.Text * MASHTAB / 1000
                            vardynamicblockpropertiesBl(15).value = TextBox4.Text * MASHTAB / 1000

                            Dim A As Double = DOBAVKA / 2000
                            Dim AY As Double = 0

                            AY = Math.Asin(A / vardynamicblockpropertiesBl(15).value)

                            vardynamicblockpropertiesBl(56).value = AY * 2

                        End If
                        ' Mode 10 writes the same values as mode 4.
                        If ReZHIM = "10" And NOVIYBlock = 1 Then
                            vardynamicblockpropertiesBl(13).value = 0.0001
                            vardynamicblockpropertiesBl(15).value = TextBox4.Text * MASHTAB / 2000
                            vardynamicblockpropertiesBl(52).value = TextBox4.Text * MASHTAB / 1000
                            vardynamicblockpropertiesBl(54).value = TextBox4.Text * MASHTAB / 1000

                        End If
                        ' This step runs for every mode, including the empty one, provided no
                        ' earlier step in this Try threw. If TextBox13 is below 200, index 50 gets
                        ' 0.0001; otherwise it gets TextBox13 × MASHTAB / 1000. If the parsing
                        ' stage set nothing, the text from an earlier call is used.
                        If TextBox13.Text < 200 Then
                            vardynamicblockpropertiesBl(50).value = 0.0001
                        Else
                            vardynamicblockpropertiesBl(50).value = TextBox13.Text * MASHTAB / 1000
                        End If

                    Catch ex As Exception

                    End Try

                    ' This stage distributes the widths. ComboBox12 picks which of indexes 33, 48
                    ' and 58 receives half of TextBox15 × MASHTAB, and ComboBox15 picks one member
                    ' of each pair 35/46 and 31/44. Computed sizes are compared against 0.1 to
                    ' tell them apart from the 0.0001 entries written above. For ComboBox12
                    ' indexes 0 and 1, index 58 is reset only when NOVIYBlock equals 1.
                    Try
                        If ComboBox12.SelectedIndex = 0 Then
                            vardynamicblockpropertiesBl(33).value = (TextBox15.Text * MASHTAB) / 2
                            vardynamicblockpropertiesBl(48).value = 0.0001

                            If NOVIYBlock = 1 Then

                                vardynamicblockpropertiesBl(58).value = 0.0001
                            End If


                            ' The pair 35/46 is filled only when index 15 is above 0.1; otherwise
                            ' both members get 0.0001. If ComboBox15 has neither index 0 nor index
                            ' 1 selected, the pair keeps its previous values.
                            If vardynamicblockpropertiesBl(15).value > 0.1 Then
                                If ComboBox15.SelectedIndex = 0 Then
                                    vardynamicblockpropertiesBl(35).value = (TextBox17.Text * MASHTAB) / 2
                                    vardynamicblockpropertiesBl(46).value = 0.0001
                                End If
                                If ComboBox15.SelectedIndex = 1 Then
                                    vardynamicblockpropertiesBl(46).value = (TextBox17.Text * MASHTAB) / 2
                                    vardynamicblockpropertiesBl(35).value = 0.0001
                                End If
                            Else
                                vardynamicblockpropertiesBl(35).value = 0.0001
                                vardynamicblockpropertiesBl(46).value = 0.0001
                            End If

                            ' The pair 31/44 follows index 13 in the same way. When index 13 is
                            ' not above 0.1, NOVIYBlock equals 1 and TextBox4 is not "0", the pair
                            ' is still filled if index 52 reaches twice index 15 (within 0.1) but
                            ' index 54 does not. In mode 4, 52 and 54 both equal twice 15, so the
                            ' pair gets 0.0001. In mode 5, an old 54 smaller than 2 × index 15 −
                            ' 0.1 sends the width to the ComboBox15 side.
                            If vardynamicblockpropertiesBl(13).value > 0.1 Then
                                If ComboBox15.SelectedIndex = 0 Then
                                    vardynamicblockpropertiesBl(31).value = (TextBox17.Text * MASHTAB) / 2
                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                End If
                                If ComboBox15.SelectedIndex = 1 Then
                                    vardynamicblockpropertiesBl(44).value = (TextBox17.Text * MASHTAB) / 2
                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                End If
                            Else
                                If NOVIYBlock = 1 Then
                                    If Not TextBox4.Text = "0" Then
                                        If vardynamicblockpropertiesBl(52).value + 0.1 >= 2 * vardynamicblockpropertiesBl(15).value Then
                                            If vardynamicblockpropertiesBl(54).value + 0.1 >= 2 * vardynamicblockpropertiesBl(15).value Then
                                                vardynamicblockpropertiesBl(31).value = 0.0001
                                                vardynamicblockpropertiesBl(44).value = 0.0001
                                            Else
                                                If ComboBox15.SelectedIndex = 0 Then
                                                    vardynamicblockpropertiesBl(31).value = (TextBox17.Text * MASHTAB) / 2
                                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                                End If
                                                If ComboBox15.SelectedIndex = 1 Then
                                                    vardynamicblockpropertiesBl(44).value = (TextBox17.Text * MASHTAB) / 2
                                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                                End If
                                            End If
                                        Else
                                            vardynamicblockpropertiesBl(31).value = 0.0001
                                            vardynamicblockpropertiesBl(44).value = 0.0001
                                        End If
                                    Else
                                        vardynamicblockpropertiesBl(31).value = 0.0001
                                        vardynamicblockpropertiesBl(44).value = 0.0001
                                    End If
                                Else
                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                End If
                            End If

                        End If


                        ' ComboBox12 index 1 mirrors index 0 with indexes 48 and 33 swapped. The
                        ' rest of this block repeats the same length-dependent rules for the
                        ' pairs.
                        If ComboBox12.SelectedIndex = 1 Then
                            vardynamicblockpropertiesBl(48).value = (TextBox15.Text * MASHTAB) / 2
                            vardynamicblockpropertiesBl(33).value = 0.0001

                            If NOVIYBlock = 1 Then

                                vardynamicblockpropertiesBl(58).value = 0.0001
                            End If


                            If vardynamicblockpropertiesBl(15).value > 0.1 Then
                                If ComboBox15.SelectedIndex = 0 Then
                                    vardynamicblockpropertiesBl(35).value = (TextBox17.Text * MASHTAB) / 2
                                    vardynamicblockpropertiesBl(46).value = 0.0001
                                End If
                                If ComboBox15.SelectedIndex = 1 Then
                                    vardynamicblockpropertiesBl(46).value = (TextBox17.Text * MASHTAB) / 2
                                    vardynamicblockpropertiesBl(35).value = 0.0001
                                End If
                            Else
                                vardynamicblockpropertiesBl(35).value = 0.0001
                                vardynamicblockpropertiesBl(46).value = 0.0001
                            End If

                            If vardynamicblockpropertiesBl(13).value > 0.1 Then
                                If ComboBox15.SelectedIndex = 0 Then
                                    vardynamicblockpropertiesBl(31).value = (TextBox17.Text * MASHTAB) / 2
                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                End If
                                If ComboBox15.SelectedIndex = 1 Then
                                    vardynamicblockpropertiesBl(44).value = (TextBox17.Text * MASHTAB) / 2
                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                End If
                            Else
                                If NOVIYBlock = 1 Then
                                    If Not TextBox4.Text = "0" Then
                                        If vardynamicblockpropertiesBl(52).value + 0.1 >= 2 * vardynamicblockpropertiesBl(15).value Then
                                            If vardynamicblockpropertiesBl(54).value + 0.1 >= 2 * vardynamicblockpropertiesBl(15).value Then
                                                vardynamicblockpropertiesBl(31).value = 0.0001
                                                vardynamicblockpropertiesBl(44).value = 0.0001
                                            Else
                                                If ComboBox15.SelectedIndex = 0 Then
                                                    vardynamicblockpropertiesBl(31).value = (TextBox17.Text * MASHTAB) / 2
                                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                                End If
                                                If ComboBox15.SelectedIndex = 1 Then
                                                    vardynamicblockpropertiesBl(44).value = (TextBox17.Text * MASHTAB) / 2
                                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                                End If
                                            End If
                                        Else
                                            vardynamicblockpropertiesBl(31).value = 0.0001
                                            vardynamicblockpropertiesBl(44).value = 0.0001
                                        End If
                                    Else
                                        vardynamicblockpropertiesBl(31).value = 0.0001
                                        vardynamicblockpropertiesBl(44).value = 0.0001
                                    End If
                                Else
                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                End If
                            End If

                        End If

                        ' ComboBox12 index 2 puts the width in index 58 and 0.0001 in 33 and 48
                        ' whatever NOVIYBlock is. When index 13 is not above 0.1, the pair 31/44
                        ' gets 0.0001 without the index 52/54 check used for indexes 0 and 1.
                        If ComboBox12.SelectedIndex = 2 Then
                            vardynamicblockpropertiesBl(48).value = 0.0001
                            vardynamicblockpropertiesBl(33).value = 0.0001
                            vardynamicblockpropertiesBl(58).value = (TextBox15.Text * MASHTAB) / 2
                            If vardynamicblockpropertiesBl(15).value > 0.1 Then
                                If ComboBox15.SelectedIndex = 0 Then
                                    vardynamicblockpropertiesBl(35).value = (TextBox17.Text * MASHTAB) / 2
                                    vardynamicblockpropertiesBl(46).value = 0.0001
                                End If
                                If ComboBox15.SelectedIndex = 1 Then
                                    vardynamicblockpropertiesBl(46).value = (TextBox17.Text * MASHTAB) / 2
                                    vardynamicblockpropertiesBl(35).value = 0.0001
                                End If
                            Else
                                vardynamicblockpropertiesBl(35).value = 0.0001
                                vardynamicblockpropertiesBl(46).value = 0.0001
                            End If
                            If vardynamicblockpropertiesBl(13).value > 0.1 Then
                                If ComboBox15.SelectedIndex = 0 Then
                                    vardynamicblockpropertiesBl(31).value = (TextBox17.Text * MASHTAB) / 2
                                    vardynamicblockpropertiesBl(44).value = 0.0001
                                End If
                                If ComboBox15.SelectedIndex = 1 Then
                                    vardynamicblockpropertiesBl(44).value = (TextBox17.Text * MASHTAB) / 2
                                    vardynamicblockpropertiesBl(31).value = 0.0001
                                End If
                            Else
                                vardynamicblockpropertiesBl(31).value = 0.0001
                                vardynamicblockpropertiesBl(44).value = 0.0001
                            End If
                        End If

                    Catch ex As Exception

                    End Try

                    ' Leaving the loop here stops the search after the first match. Exceptions are
                    ' caught within each stage, so a stage that throws does not stop the later
                    ' stages from running.
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub





End Class
