' Rewrites dynamic-block properties held by Form1 when the ComboBox4 selection changes. In the
' Layout-50 sections and in the per-row pass, it also writes the new values back into
' Корректировка_новая.masBLOCK2023. When Form1.kolBLOK is 1 it edits the block already loaded in
' Form1.BlockPAM and vardynamicblockpropertiesBlPAM, taking sizes from the text boxes. Otherwise
' it walks rows 1 to Kolvl of the table, loads each row's block and property array from columns 51
' and 53, and takes sizes from that row's stored strings. Form1.koffBL picks one of two property
' layouts, 5 or 50; any other value writes no property. Nothing runs unless the shared Mozhno flag
' is 0.
Imports System.Data.OleDb
Partial Public Class Корректировка_новая_геометрия
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' Errors that no inner Catch handles land in the outer Catch at the end. It shows no
        ' message and only hides and resets the progress bar, so the rest of the work is skipped:
        ' PROVERKA, later rows, the *РАЗНЫЕ* cleanup and the reset of kolBLOK, which then keeps
        ' the number of the row that failed.
        Try
            ' Mozhno must be 0 to enter. The sections below set it to 1 around their property
            ' writes, so a ComboBox4 change raised during those writes does nothing here.
            If Mozhno = 0 Then
                ' kolBLOK = 1 takes the single-block path, which works on whatever Form1.BlockPAM
                ' and its property array hold right now. Any other value takes the Else branch,
                ' which loads every stored row in turn.
                If Form1.kolBLOK = 1 Then

                    ' Layout 5 puts one scaled half-size into one of properties 33, 48 and 58 and
                    ' the second size into one slot of each pair, 35/46 and 31/44. Every slot not
                    ' chosen gets 0.0001 * MASHTAB rather than a size.
                    If Form1.koffBL = 5 Then
                        ' Mozhno stays 1 until after the inner Try, which also covers the
                        ' ComboBox6.SelectedIndex change below.
                        Mozhno = 1
                        ' l and the TextBox texts are strings that become numbers only when
                        ' multiplied by MASHTAB. Non-numeric text throws at the first such use and
                        ' lands in the Catch below, which tells the user.
                        Try
                            ' l is the pair size and comes from TextBox7 by default. Vibor starts
                            ' as ComboBox6's index and decides which slot of each pair gets l.
                            Dim l = TextBox7.Text
                            Dim Vibor = ComboBox6.SelectedIndex

                            ' With this caption on Label1, TextBox5 supplies l too, so one text
                            ' drives both the 33/48/58 size and the pair sizes.
                            If Label1.Text = "1. L между стойками, мм" Then
                                l = TextBox5.Text
                            End If

                            ' When properties 15 and 13 are both under 0.1, Vibor stays as read
                            ' from ComboBox6 (VB evaluates both sides of this And). Otherwise,
                            ' under the other caption, ComboBox4 indexes 0 and 1 are copied into
                            ' ComboBox6 and Vibor; index 2 leaves both unchanged. Under the
                            ' caption, Vibor takes ComboBox4's index, which may be 2.
                            If (Form1.vardynamicblockpropertiesBlPAM(15).value < 0.1) And (Form1.vardynamicblockpropertiesBlPAM(13).value < 0.1) Then
                            Else

                                If Label1.Text <> "1. L между стойками, мм" Then
                                    If ComboBox4.SelectedIndex = 0 Or ComboBox4.SelectedIndex = 1 Then
                                        ' Setting SelectedIndex past ComboBox6's item count
                                        ' throws, and the inner Catch reports it before any
                                        ' property is written.
                                        ComboBox6.SelectedIndex = ComboBox4.SelectedIndex
                                        Vibor = ComboBox6.SelectedIndex
                                    End If
                                Else
                                    Vibor = ComboBox4.SelectedIndex
                                End If
                            End If

                            ' Index 0 (Прямоугольник) writes half the TextBox5 size, scaled, into
                            ' 33, and the small value into 48 and 58. Example: TextBox5 "100" with
                            ' MASHTAB 1 gives 33 = 50 and 48 = 58 = 0.0001.
                            If ComboBox4.SelectedIndex = 0 Then 'Прямоугольник

                                ComboBox6.Enabled = False
                                Form1.vardynamicblockpropertiesBlPAM(33).value = (TextBox5.Text * Form1.MASHTAB / 2)
                                Form1.vardynamicblockpropertiesBlPAM(48).value = (0.0001 * Form1.MASHTAB)
                                Form1.vardynamicblockpropertiesBlPAM(58).value = (0.0001 * Form1.MASHTAB)
                                ' VB compares a string with Nothing as if Nothing were the empty
                                ' string, so this asks whether ComboBox6 shows any text. With no
                                ' text and the other caption, the Else branch sets all four pair
                                ' properties to the small value.
                                If ComboBox6.Text <> Nothing Or Label1.Text = "1. L между стойками, мм" Then
                                    ' Pair 35/46 is used only when property 15 exceeds 0.1. Vibor
                                    ' 0 writes l * MASHTAB / 2 to 35 and Vibor 1 writes it to 46;
                                    ' the other slot gets the small value. Any other Vibor writes
                                    ' neither slot, so both keep their old values.
                                    If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                        If Vibor = 0 Then
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = (l * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                        If Vibor = 1 Then
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = (l * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                    End If


                                    ' Pair 31/44 follows property 13 the same way. Example: l
                                    ' "40", MASHTAB 1 and Vibor 1 give 44 = 20 and 31 = 0.0001.
                                    If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                        If Vibor = 0 Then
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (l * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                        If Vibor = 1 Then
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (l * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                    Else
                                        ' When property 13 is not above 0.1, pair 31/44 can still
                                        ' take l, but only if TextBox1 isn't "0", property 52
                                        ' reaches twice property 15 (with 0.1 tolerance), and
                                        ' property 54 does not. Example: 15 = 10, 52 = 20, 54 = 5
                                        ' gives 20.1 >= 20 and 5.1 < 20, so Vibor picks the slot.
                                        ' If 54 were 20 as well, both slots would get the small
                                        ' value.
                                        If TextBox1.Text <> "0" Then
                                            If Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * Form1.vardynamicblockpropertiesBlPAM(15).value Then
                                                If Form1.vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * Form1.vardynamicblockpropertiesBlPAM(15).value Then
                                                    Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                    Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                                Else
                                                    If Vibor = 0 Then
                                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (l * Form1.MASHTAB / 2)
                                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                                    End If
                                                    If Vibor = 1 Then
                                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (l * Form1.MASHTAB / 2)
                                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                    End If
                                                End If

                                            Else
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                        Else
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                    End If


                                Else
                                    Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                    Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                    Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                    Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)


                                End If
                            End If
                            ' Index 1 (Круг) follows the index-0 rules with 33 and 48 swapped: 48
                            ' takes half the TextBox5 size, and 33 and 58 take the small value.
                            If ComboBox4.SelectedIndex = 1 Then 'Круг
                                ComboBox6.Enabled = False
                                Form1.vardynamicblockpropertiesBlPAM(48).value = (TextBox5.Text * Form1.MASHTAB / 2)
                                Form1.vardynamicblockpropertiesBlPAM(33).value = (0.0001 * Form1.MASHTAB)
                                Form1.vardynamicblockpropertiesBlPAM(58).value = (0.0001 * Form1.MASHTAB)
                                If ComboBox6.Text <> Nothing Or Label1.Text = "1. L между стойками, мм" Then

                                    ' Pair 35/46 is handled exactly as in the index-0 branch,
                                    ' driven by property 15 and Vibor.
                                    If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                        If Vibor = 0 Then
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = (l * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                        If Vibor = 1 Then
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = (l * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                    End If


                                    If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                        If Vibor <> 0 Then
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (l * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                        If Vibor <> 0 Then
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (l * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                    Else
                                        ' This is the same TextBox1 and 52/54 test as in the
                                        ' index-0 branch, with the same tolerance of 0.1 against
                                        ' twice property 15.
                                        If TextBox1.Text <> "0" Then
                                            If Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * Form1.vardynamicblockpropertiesBlPAM(15).value Then

                                                If Form1.vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * Form1.vardynamicblockpropertiesBlPAM(15).value Then
                                                    Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                    Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                                Else

                                                    If Vibor = 0 Then
                                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (l * Form1.MASHTAB / 2)
                                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                                    End If
                                                    If Vibor = 1 Then
                                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (l * Form1.MASHTAB / 2)
                                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                    End If
                                                End If

                                            Else
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                        Else
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                    End If


                                Else
                                    Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                    Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                    Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                    Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                End If
                            End If

                            ' Index 2 (Треугольник) writes the TextBox5 half-size into 58 and
                            ' keeps ComboBox6 enabled, because here ComboBox6's own index picks
                            ' the pair slot instead of Vibor. The pair size is always TextBox7,
                            ' even when the caption put TextBox5 into l.
                            If ComboBox4.SelectedIndex = 2 Then 'Треугольник
                                ComboBox6.Enabled = True
                                Form1.vardynamicblockpropertiesBlPAM(48).value = (0.0001 * Form1.MASHTAB)
                                Form1.vardynamicblockpropertiesBlPAM(33).value = (0.0001 * Form1.MASHTAB)
                                Form1.vardynamicblockpropertiesBlPAM(58).value = (TextBox5.Text * Form1.MASHTAB / 2)
                                ' This branch has no Else. With no ComboBox6 text and the other
                                ' caption, the four pair properties keep their old values.
                                If ComboBox6.Text <> Nothing Or Label1.Text = "1. L между стойками, мм" Then
                                    If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                        If ComboBox6.SelectedIndex = 0 Then
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = (TextBox7.Text * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                        If ComboBox6.SelectedIndex = 1 Then
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = (TextBox7.Text * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                    End If

                                    ' If property 13 is not above 0.1, 31/44 get the small value
                                    ' directly; this branch skips the TextBox1 and 52/54 test the
                                    ' other two indexes use.
                                    If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                        If ComboBox6.SelectedIndex = 0 Then
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (TextBox7.Text * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                        If ComboBox6.SelectedIndex = 1 Then
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (TextBox7.Text * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                    End If
                                End If
                            End If

                        Catch ex As Exception
                            MsgBox("Размер задан неверно, изменены не все параметры блока: " & ex.Message)
                        End Try
                        ' The inner Catch handles every error, so Mozhno always returns to 0
                        ' here. If a conversion fails halfway, the properties written before the
                        ' failing line stay changed and the rest are skipped.
                        Mozhno = 0
                    End If
                    ' Layout 50 stores the name in property 12 and one scaled half-size in
                    ' property 6, 8 or the one indexed by DISTANCE. It then writes the table row
                    ' and saves the block. Mozhno stays 0 throughout this section.
                    If Form1.koffBL = 50 Then

                        Dim Fmat As String = ""
                        ' The initial 1 never reaches the block: either the assignment below
                        ' succeeds or the handler leaves through Exit Sub.
                        Dim Diametr As Double = 1
                        Try
                            ' If TextBox5 is not numeric, the conversion throws before assignment.
                            ' The user is told and nothing is written to the block.
                            Diametr = TextBox5.Text
                        Catch ex As Exception
                            MsgBox("Размер задан неверно: " & ex.Message)
                            ' Exit Sub also skips PROVERKA and the Update call at the end of this
                            ' path.
                            Exit Sub
                        End Try

                        ' ComboBox6 is enabled only for index 2. If ComboBox4 has no index from 0
                        ' to 2, Fmat keeps its initial value and none of the size properties below
                        ' is written.
                        If ComboBox4.SelectedIndex = 0 Then
                            ComboBox6.Enabled = False
                            Fmat = "Прямоугольник"
                        End If
                        If ComboBox4.SelectedIndex = 1 Then
                            ComboBox6.Enabled = False
                            Fmat = "Круг"
                        End If
                        If ComboBox4.SelectedIndex = 2 Then
                            ComboBox6.Enabled = True
                            Fmat = "Треугольник"
                        End If

                        Form1.vardynamicblockpropertiesBlPAM(12).value = Fmat



                        ' Example: TextBox5 "200" with MASHTAB 1 writes 100 to property 6 for
                        ' index 0, to 8 for index 1, and to the DISTANCE-indexed property for
                        ' index 2.
                        If ComboBox4.SelectedIndex = 0 Then
                            Form1.vardynamicblockpropertiesBlPAM(6).value = (Diametr * Form1.MASHTAB / 2)
                        End If

                        If ComboBox4.SelectedIndex = 1 Then
                            Form1.vardynamicblockpropertiesBlPAM(8).value = (Diametr * Form1.MASHTAB / 2)
                        End If

                        If ComboBox4.SelectedIndex = 2 Then
                            Form1.vardynamicblockpropertiesBlPAM(DISTANCE).value = (Diametr * Form1.MASHTAB / 2)
                        End If


                        ' Only rows whose column 26 contains "подкос" reach the ComboBox6 sync. If
                        ' that cell is Nothing, Contains throws and the outer Catch ends the
                        ' handler before saving. After this, column 29 gets the size and column 27
                        ' the name; these are the columns the per-row pass reads back. SOHRAN2023
                        ' then receives the block and its row number.
                        If Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 26).Contains("подкос") = False Then
                        Else

                            If Label1.Text <> "1. L между стойками, мм" Then
                                If ComboBox4.SelectedIndex = 0 Or ComboBox4.SelectedIndex = 1 Then
                                    ' Indexes 0 and 1 are mirrored into ComboBox6 here while
                                    ' Mozhno is still 0, unlike the Layout-5 sync above.
                                    ComboBox6.SelectedIndex = ComboBox4.SelectedIndex
                                End If
                            Else
                            End If

                        End If
                        Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29) = Diametr
                        Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 27) = Fmat

                        Корректировка_новая.SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)

                    End If

                    ' PROVERKA runs for every koffBL value, including ones matching neither
                    ' layout. The block's Update call follows it.
                    PROVERKA()
                    Form1.BlockPAM.Update()
                Else
                    Корректировка_новая.ProgressBar1.Visible = True
                    Корректировка_новая.ProgressBar1.Minimum = 0
                    Корректировка_новая.ProgressBar1.Maximum = Корректировка_новая.Kolvl
                    Корректировка_новая.ProgressBar1.Value = 0
                    Корректировка_новая.ProgressBar1.Step = 1
                    ' The progress bar on Корректировка_новая counts 0 to Kolvl in steps of one.
                    ' Each iteration makes row nomer current by replacing kolBLOK, BlockPAM
                    ' (column 51) and the property array (column 53). After the loop, Form1
                    ' therefore holds the last row's block.
                    For nomer As Integer = 1 To Корректировка_новая.Kolvl
                        Form1.kolBLOK = nomer
                        Корректировка_новая.ProgressBar1.PerformStep()
                        Form1.BlockPAM = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 51)
                        Form1.vardynamicblockpropertiesBlPAM = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 53)

                        ' These are the row's stored strings. Column 38 plays TextBox1's part in
                        ' the 52/54 test, 29 the main size (TextBox5's part), 30 the pair size
                        ' (TextBox7's part), 28 the pair name that sets Vibor, and 27 the name.
                        ' Columns 39 and 31 are only written back, and only in Layout 5.
                        Dim Diametr As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38)
                        Dim Diametr1 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 39)
                        Dim Diametr2 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 31)
                        Dim Fmat As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 27)
                        Dim Fmat1 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29)
                        Dim Fmat2 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28)
                        Dim Fmat3 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 30)
                        ' Layout 5 again, but the branches test ComboBox4.Text instead of its
                        ' index and read sizes from the row. Apart from that, it keeps the
                        ' single-block rules.
                        If Form1.koffBL = 5 Then ' если это стойка
                            Mozhno = 1
                            Try
                                Dim l = Fmat3
                                ' Vibor comes from the stored pair name: "Круг" gives 1, and
                                ' "Прямоугольник" or any other text gives 0.
                                Dim Vibor = 0
                                If Fmat2 = "Прямоугольник" Then
                                    Vibor = 0
                                End If
                                If Fmat2 = "Круг" Then
                                    Vibor = 1
                                End If
                                ' Under the caption, the column 29 size also serves as l, as
                                ' TextBox5 does on the single-block path.
                                If Label1.Text = "1. L между стойками, мм" Then
                                    l = Fmat1
                                End If

                                If (Form1.vardynamicblockpropertiesBlPAM(15).value < 0.1) And (Form1.vardynamicblockpropertiesBlPAM(13).value < 0.1) Then
                                Else

                                    If Label1.Text <> "1. L между стойками, мм" Then
                                        ' Квадратная or Круглая also forces the pair side:
                                        ' ComboBox6 gets the matching text, Fmat2 (stored later in
                                        ' column 28) gets the matching name, and Vibor becomes 0
                                        ' or 1. ComboBox6 is disabled unless its text still reads
                                        ' *РАЗНЫЕ* after the assignment.
                                        If ComboBox4.Text = "Квадратная" Then 'в контрол
                                            ComboBox6.Text = "Квадратный"
                                            Fmat2 = "Прямоугольник"
                                            If ComboBox6.Text <> "*РАЗНЫЕ*" Then ComboBox6.Enabled = False
                                            Vibor = 0
                                        End If
                                        If ComboBox4.Text = "Круглая" Then
                                            ComboBox6.Text = "Круглый"
                                            Fmat2 = "Круг"
                                            If ComboBox6.Text <> "*РАЗНЫЕ*" Then ComboBox6.Enabled = False
                                            Vibor = 1
                                        End If
                                    Else
                                        Vibor = ComboBox4.SelectedIndex
                                    End If
                                End If

                                ' These are the index-0 rules with column 29 in place of TextBox5
                                ' and column 38 in place of TextBox1. Example: column 29 "80" with
                                ' MASHTAB 0.5 gives property 33 = 20.
                                If ComboBox4.Text = "Квадратная" Then 'Прямоугольник

                                    ComboBox6.Enabled = False
                                    Form1.vardynamicblockpropertiesBlPAM(33).value = (Fmat1 * Form1.MASHTAB / 2)
                                    Form1.vardynamicblockpropertiesBlPAM(48).value = (0.0001 * Form1.MASHTAB)
                                    Form1.vardynamicblockpropertiesBlPAM(58).value = (0.0001 * Form1.MASHTAB)
                                    If ComboBox6.Text <> Nothing Or Label1.Text = "1. L между стойками, мм" Then
                                        If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If Vibor = 0 Then
                                                Form1.vardynamicblockpropertiesBlPAM(35).value = (l * Form1.MASHTAB / 2)
                                                Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                            If Vibor = 1 Then
                                                Form1.vardynamicblockpropertiesBlPAM(46).value = (l * Form1.MASHTAB / 2)
                                                Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                        Else
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                        End If


                                        If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If Vibor = 0 Then
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = (l * Form1.MASHTAB / 2)
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                            If Vibor = 1 Then
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = (l * Form1.MASHTAB / 2)
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                        Else
                                            ' A column 38 value of "0" skips the 52/54 test and
                                            ' sets the small value, just as TextBox1 "0" does on
                                            ' the single-block path.
                                            If Diametr <> "0" Then
                                                If Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * Form1.vardynamicblockpropertiesBlPAM(15).value Then
                                                    If Form1.vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * Form1.vardynamicblockpropertiesBlPAM(15).value Then
                                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                                    Else
                                                        If Vibor = 0 Then
                                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (l * Form1.MASHTAB / 2)
                                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                                        End If
                                                        If Vibor = 1 Then
                                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (l * Form1.MASHTAB / 2)
                                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                        End If
                                                    End If
                                                Else
                                                    Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                    Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                                End If
                                            Else
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                        End If


                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)


                                    End If
                                End If
                                ' Круглая writes the column 29 half-size into 48 and the small
                                ' value into 33 and 58, then treats the pairs as the single-block
                                ' index-1 branch does.
                                If ComboBox4.Text = "Круглая" Then 'Круг
                                    ComboBox6.Enabled = False
                                    Form1.vardynamicblockpropertiesBlPAM(48).value = (Fmat1 * Form1.MASHTAB / 2) ' круг диаметр угол
                                    Form1.vardynamicblockpropertiesBlPAM(33).value = (0.0001 * Form1.MASHTAB)
                                    Form1.vardynamicblockpropertiesBlPAM(58).value = (0.0001 * Form1.MASHTAB)
                                    If ComboBox6.Text <> Nothing Or Label1.Text = "1. L между стойками, мм" Then

                                        If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If Vibor = 0 Then
                                                Form1.vardynamicblockpropertiesBlPAM(35).value = (l * Form1.MASHTAB / 2)
                                                Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                            If Vibor = 1 Then
                                                Form1.vardynamicblockpropertiesBlPAM(46).value = (l * Form1.MASHTAB / 2)
                                                Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                        Else
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                        End If


                                        If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If Vibor <> 0 Then
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = (l * Form1.MASHTAB / 2)
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                            If Vibor <> 0 Then
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = (l * Form1.MASHTAB / 2)
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                        Else
                                            If Diametr <> "0" Then
                                                If Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1 >= 2 * Form1.vardynamicblockpropertiesBlPAM(15).value Then
                                                    If Form1.vardynamicblockpropertiesBlPAM(54).value + 0.1 >= 2 * Form1.vardynamicblockpropertiesBlPAM(15).value Then
                                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                                    Else
                                                        If Vibor = 0 Then
                                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (l * Form1.MASHTAB / 2)
                                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                                        End If
                                                        If Vibor = 1 Then
                                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (l * Form1.MASHTAB / 2)
                                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                        End If
                                                    End If
                                                Else
                                                    Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                    Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                                End If
                                            Else
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                        End If


                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                    End If
                                End If

                                ' Треугольная uses Vibor and column 30 for the pair size, where
                                ' the single-block branch reads ComboBox6's index and TextBox7.
                                If ComboBox4.Text = "Треугольная" Then 'Треугольник
                                    ComboBox6.Enabled = True
                                    Form1.vardynamicblockpropertiesBlPAM(48).value = (0.0001 * Form1.MASHTAB)
                                    Form1.vardynamicblockpropertiesBlPAM(33).value = (0.0001 * Form1.MASHTAB)
                                    Form1.vardynamicblockpropertiesBlPAM(58).value = (Fmat1 * Form1.MASHTAB / 2)
                                    If ComboBox6.Text <> Nothing Or Label1.Text = "1. L между стойками, мм" Then
                                        If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If Vibor = 0 Then
                                                Form1.vardynamicblockpropertiesBlPAM(35).value = (Fmat3 * Form1.MASHTAB / 2)
                                                Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                            If Vibor = 1 Then
                                                Form1.vardynamicblockpropertiesBlPAM(46).value = (Fmat3 * Form1.MASHTAB / 2)
                                                Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                        Else
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = (0.0001 * Form1.MASHTAB)
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = (0.0001 * Form1.MASHTAB)
                                        End If

                                        If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If Vibor = 0 Then
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = (Fmat3 * Form1.MASHTAB / 2)
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                            If Vibor = 1 Then
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = (Fmat3 * Form1.MASHTAB / 2)
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                            End If
                                        Else
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (0.0001 * Form1.MASHTAB)
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (0.0001 * Form1.MASHTAB)
                                        End If
                                    End If
                                End If

                            Catch ex As Exception

                            End Try
                            ' The Catch above is empty. A row whose stored size isn't numeric
                            ' keeps the properties written before the failing line, shows no
                            ' message, and the loop still continues. Mozhno returns to 0 either
                            ' way.
                            Mozhno = 0

                            ' Fmat follows ComboBox4.Text; for any other text it keeps the value
                            ' read from column 27. The seven columns are written back even after a
                            ' failed Try, and only 27 and possibly 28 can differ from what was
                            ' read.
                            If ComboBox4.Text = "Квадратная" Then 'в контрол
                                Fmat = "Прямоугольник"
                            End If
                            If ComboBox4.Text = "Круглая" Then
                                Fmat = "Круг"
                            End If
                            If ComboBox4.Text = "Треугольная" Then
                                Fmat = "Треугольник"
                            End If

                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38) = Diametr
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 39) = Diametr1
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 31) = Diametr2
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 27) = Fmat
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29) = Fmat1
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28) = Fmat2
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 30) = Fmat3
                        End If


                        ' Layout 50 per row takes its size from column 29. If that text isn't
                        ' numeric, the empty Catch leaves DiametrN at 1. Example with MASHTAB 1:
                        ' the block then gets 0.5 and column 29 is rewritten as 1.
                        If Form1.koffBL = 50 Then

                            Dim FmatN As String = ""
                            Dim DiametrN As Double = 1
                            Try
                                DiametrN = Fmat1
                            Catch ex As Exception

                            End Try

                            ' FmatN and the size property follow ComboBox4.Text. For any other
                            ' text, FmatN keeps its initial value and no size property is written.
                            If ComboBox4.Text = "Квадратная" Then
                                If ComboBox6.Text <> "*РАЗНЫЕ*" Then ComboBox6.Enabled = False
                                FmatN = "Прямоугольник"
                            End If
                            If ComboBox4.Text = "Круглая" Then
                                If ComboBox6.Text <> "*РАЗНЫЕ*" Then ComboBox6.Enabled = False
                                FmatN = "Круг"
                            End If
                            If ComboBox4.Text = "Треугольная" Then
                                ComboBox6.Enabled = True
                                FmatN = "Треугольник"
                            End If

                            Form1.vardynamicblockpropertiesBlPAM(12).value = FmatN


                            If ComboBox4.Text = "Квадратная" Then
                                ' Example: column 29 "150" with MASHTAB 2 writes 150 to property
                                ' 6.
                                Form1.vardynamicblockpropertiesBlPAM(6).value = (DiametrN * Form1.MASHTAB / 2)
                            End If

                            If ComboBox4.Text = "Круглая" Then
                                Form1.vardynamicblockpropertiesBlPAM(8).value = (DiametrN * Form1.MASHTAB / 2)
                            End If

                            If ComboBox4.Text = "Треугольная" Then
                                Form1.vardynamicblockpropertiesBlPAM(DISTANCE).value = (DiametrN * Form1.MASHTAB / 2)
                            End If


                            ' Rows whose column 26 contains "подкос", under the other caption,
                            ' also get a second name and size. Property 17 receives the name. Half
                            ' of column 30, scaled (1 if not numeric), goes into 13 and 20 for
                            ' Квадратная or into 15 and 22 for Круглая. Column 28 records the
                            ' name.
                            If Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 26).Contains("подкос") = False Then
                            Else

                                If Label1.Text <> "1. L между стойками, мм" Then
                                    If ComboBox4.Text = "Квадратная" Then
                                        ' Mozhno is 1 while ComboBox6.Text changes and properties
                                        ' 17, 13 and 20 are written. It returns to 0 after the Try
                                        ' whether or not that Try failed.
                                        Mozhno = 1
                                        Try
                                            ComboBox6.Text = "Квадратный"

                                            Dim Fmat2N = "Прямоугольник"
                                            Dim Diametr2N As Double = 1
                                            Try
                                                Diametr2N = Fmat3
                                            Catch ex As Exception

                                            End Try
                                            Form1.vardynamicblockpropertiesBlPAM(17).value = Fmat2N
                                            Form1.vardynamicblockpropertiesBlPAM(13).value = (Diametr2N * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(20).value = (Diametr2N * Form1.MASHTAB / 2)

                                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28) = Fmat2N
                                        Catch ex As Exception

                                        End Try
                                        Mozhno = 0
                                    End If
                                    If ComboBox4.Text = "Круглая" Then
                                        ComboBox6.Text = "Круглый"
                                        Mozhno = 1
                                        Try
                                            ComboBox6.Text = "Круглый"

                                            Dim Fmat2N = "Круг"
                                            Dim Diametr2N As Double = 1
                                            Try
                                                Diametr2N = Fmat3
                                            Catch ex As Exception

                                            End Try
                                            Form1.vardynamicblockpropertiesBlPAM(17).value = Fmat2N
                                            Form1.vardynamicblockpropertiesBlPAM(15).value = (Diametr2N * Form1.MASHTAB / 2)
                                            Form1.vardynamicblockpropertiesBlPAM(22).value = (Diametr2N * Form1.MASHTAB / 2)

                                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28) = Fmat2N
                                        Catch ex As Exception

                                        End Try
                                        Mozhno = 0
                                    End If

                                Else
                                End If
                            End If

                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29) = DiametrN
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 27) = FmatN

                            Корректировка_новая.SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)

                        End If

                        ' Each row's block is updated inside the loop, after its properties and
                        ' its table row have been written.
                        Form1.BlockPAM.Update()
                    Next

                    Try
                        ' After all rows, the first *РАЗНЫЕ* item is removed from ComboBox4. Exit
                        ' For is needed because the loop bound was fixed before RemoveAt shortened
                        ' the list, so continuing would index past the end.
                        For ik As Integer = 0 To ComboBox4.Items.Count - 1
                            If ComboBox4.Items(ik) = "*РАЗНЫЕ*" Then
                                ComboBox4.Items.RemoveAt(ik)
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try


                    Try
                        ' ComboBox6 keeps its *РАЗНЫЕ* item while that is the text it shows;
                        ' otherwise the first such item is removed the same way.
                        If ComboBox6.Text <> "*РАЗНЫЕ*" Then
                            For ik As Integer = 0 To ComboBox6.Items.Count - 1
                                If ComboBox6.Items(ik) = "*РАЗНЫЕ*" Then
                                    ComboBox6.Items.RemoveAt(ik)
                                    Exit For
                                End If
                            Next
                        End If
                    Catch ex As Exception

                    End Try
                    PROVERKA()
                    ' Setting kolBLOK to 2 keeps it off 1 after the loop. With Kolvl = 1 the loop
                    ' would leave it at 1, and the next change would take the single-block path.
                    Form1.kolBLOK = 2
                    Корректировка_новая.ProgressBar1.Visible = False
                    Корректировка_новая.ProgressBar1.Value = 0
                End If

            End If
        Catch ex As Exception
            Корректировка_новая.ProgressBar1.Visible = False
            Корректировка_новая.ProgressBar1.Value = 0
        End Try
    End Sub

End Class
