' Applies the size typed into TextBox5, halved and multiplied by Form1.MASHTAB, to the dynamic
' properties of drawing blocks. It edits either the single block already loaded in Form1 or every
' row stored in Корректировка_новая.masBLOCK2023. Form1's shared fields hold the working state:
' kolBLOK picks the mode and the row, and BlockPAM and vardynamicblockpropertiesBlPAM are the
' block and property collection that every write targets. The all-blocks loop therefore reloads
' those two fields for each row and then reuses the single-block logic, with row columns standing
' in for the form's controls. Form1.koffBL selects one of two property layouts, 5 or 50, and each
' layout runs a limit check against a second size before writing. The Mozhno flag keeps
' code-driven edits of TextBox7 from re-running this logic, and every pass ends with PROVERKA
' followed by BlockPAM.Update.
Imports System.Data.OleDb
Imports System.Drawing.Printing


Partial Public Class Корректировка_новая_геометрия
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every change of TextBox5, including changes made by code, so the Mozhno test at the
    ''' top is what stops nested runs when this handler or other code writes to the form's text
    ''' boxes.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        ' Any exception outside the all-blocks loop ends the whole handler in the outer Catch,
        ' which only hides and resets the progress bar. An exception from one block inside the
        ' loop ends only that block's pass, and the loop goes on with the next block.
        Try
            ' Mozhno works as a shared reentrancy flag: the handler acts only while it is 0, and
            ' most of the places below that copy TextBox5 into TextBox7 raise it to 1 for the copy
            ' and drop it back to 0 afterwards.
            If Mozhno = 0 Then

                ' CSIFRA is given the text box before its value is read, so any change it makes to
                ' TextBox5 is what the checks and conversions below see.
                Form1.CSIFRA(TextBox5)

                Try
                    ' Val reads only a leading number and expects a period as the decimal mark,
                    ' hence the comma replacement: "0,25" becomes "0.25", 0.25 < 0.3, and the
                    ' handler ends with nothing changed. Empty or non-numeric text gives Val 0, so
                    ' it stops here too, as does an intermediate entry such as "0,".
                    If Val(TextBox5.Text.Replace(",", ".")) < 0.3 Then Exit Sub
                Catch ex As Exception
                    ' Any failure while reading the text also ends the handler before a block is
                    ' touched.
                    Exit Sub
                End Try

                ' kolBLOK equal to 1 means only the block already held in Form1.BlockPAM is
                ' edited; any other value sends control to the loop over rows 1 to Kolvl, which
                ' reloads BlockPAM for each row.
                If Form1.kolBLOK = 1 Then

                    ' In layout 5 the limit check reads properties 15 and 13, the size goes into
                    ' one of 33, 48 or 58, and a second size goes into one member of each pair
                    ' 35/46 and 31/44, with the other member set to 0.0001 × MASHTAB.
                    If Form1.koffBL = 5 Then 'ПРОВЕРКА ПОДКОСА СГИБ
                        'ПРОВЕРКА ПОДКОСА И ШИРИНЫ ОПОРЫ

                        Try
                            ' A property at or below 0.1 counts as unused and skips its check.
                            ' Otherwise it must be at least half of TextBox5 plus half of
                            ' TextBox7: with TextBox5 "40" and TextBox7 "30" the limit is 20 + 15
                            ' = 35, so a property value of 30 shows the toast and ends the handler
                            ' before any property is written.
                            If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                ' The texts are divided through implicit string-to-number
                                ' conversion; if either text does not convert, the exception lands
                                ' in the empty Catch below, the rest of the check is skipped and
                                ' the writes go ahead.
                                If Form1.vardynamicblockpropertiesBlPAM(15).value < ((TextBox5.Text / 2) + (TextBox7.Text / 2)) Then
                                    Try
                                        ' Errors while creating or showing the toast are
                                        ' swallowed, so the Exit Sub that follows is still
                                        ' reached.
                                        Dim toast2 As New ToastForm(rng.Next(2000, 2000), "Размеры опоры больше длины подкоса!!!") With {.Height = rng.Next(100, 100)}
                                        toast2.Show()
                                    Catch ex As Exception
                                    End Try

                                    ' Leaving here keeps the block unchanged and skips PROVERKA
                                    ' and Update for this edit.
                                    Exit Sub
                                End If
                            End If

                            ' Property 13 gets the same limit, tested only after property 15 has
                            ' passed.
                            If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                If Form1.vardynamicblockpropertiesBlPAM(13).value < ((TextBox5.Text / 2) + (TextBox7.Text / 2)) Then

                                    Try
                                        Dim toast2 As New ToastForm(rng.Next(2000, 2000), "Размеры опоры больше длины подкоса!!!") With {.Height = rng.Next(100, 100)}
                                        toast2.Show()
                                    Catch ex As Exception
                                    End Try

                                    Exit Sub
                                End If
                            End If
                        Catch ex As Exception
                        End Try

                        'ПРОВЕРКА ПОДКОСА И ШИРИНЫ ОПОРЫ
                        Dim razmer As String = TextBox7.Text
                        ' razmer and indeks default to TextBox7 and the ComboBox6 index; they are
                        ' the second size and the 0/1 choice used for the 35/46 and 31/44 pairs,
                        ' and the next block may replace both.
                        Dim indeks As Integer = ComboBox6.SelectedIndex

                        ' The empty Then keeps those defaults when both 15 and 13 are unused; when
                        ' at least one is in use, the second size is tied to TextBox5 instead.
                        If (Form1.vardynamicblockpropertiesBlPAM(15).value < 0.1) And (Form1.vardynamicblockpropertiesBlPAM(13).value < 0.1) Then
                        Else
                            ' Writing TextBox7.Text raises its TextChanged event at once, and any
                            ' handler checking Mozhno skips it while the flag is 1; the flag is
                            ' reset right after.
                            Mozhno = 1
                            ' Unless Label1 shows "1. L между стойками, мм", TextBox7 is
                            ' overwritten with TextBox5 and razmer follows it. With that caption
                            ' TextBox7 is left alone, razmer is taken from TextBox5, and the 0/1
                            ' choice comes from ComboBox4 instead of ComboBox6.
                            If Label1.Text <> "1. L между стойками, мм" Then
                                TextBox7.Text = TextBox5.Text
                                razmer = TextBox7.Text
                            Else
                                razmer = TextBox5.Text
                                indeks = ComboBox4.SelectedIndex
                            End If
                            Mozhno = 0
                        End If


                        ' Index 0 puts the size into property 33 and sets 48 and 58 to 0.0001 ×
                        ' MASHTAB, so only one of the three carries the size. Example: TextBox5
                        ' "40" with MASHTAB 1 gives 33 = 20 and 48 = 58 = 0.0001. ComboBox6 is
                        ' disabled here because index 0 takes the pair choice from indeks.
                        If ComboBox4.SelectedIndex = 0 Then
                            ComboBox6.Enabled = False
                            ' If TextBox5 does not convert here, the outer Catch ends the handler
                            ' and keeps the writes made so far.
                            Form1.vardynamicblockpropertiesBlPAM(33).value = (TextBox5.Text) * Form1.MASHTAB / 2
                            Form1.vardynamicblockpropertiesBlPAM(48).value = 0.0001 * Form1.MASHTAB
                            Form1.vardynamicblockpropertiesBlPAM(58).value = 0.0001 * Form1.MASHTAB

                            ' Visual Basic compares a string with Nothing as if Nothing were "",
                            ' so this is true when ComboBox6 shows any text or Label1 shows the
                            ' caption. Otherwise all four pair properties are reset to the
                            ' minimum.
                            If ComboBox6.Text <> Nothing Or Label1.Text = "1. L между стойками, мм" Then


                                ' Property 15 drives the 35/46 pair. Indeks 0 puts razmer ×
                                ' MASHTAB / 2 into 35 and the minimum into 46, and indeks 1 swaps
                                ' the two. Any other indeks, such as -1 when ComboBox6 has no
                                ' selection, leaves both as they were.
                                If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                    If indeks = 0 Then
                                        ' razmer is a string that converts on multiplication: "30"
                                        ' with MASHTAB 1 gives 15, while an empty TextBox7 throws
                                        ' and ends the handler in the outer Catch.
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = (razmer) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                    End If
                                    If indeks = 1 Then
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = (razmer) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                    End If
                                Else
                                    Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                    Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                End If


                                ' Property 13 drives the 31/44 pair by the same indeks rule when
                                ' it is above 0.1.
                                If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                    If indeks = 0 Then
                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (razmer) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                    End If
                                    If indeks = 1 Then
                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (razmer) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                    End If
                                Else
                                    ' With property 13 unused, the 31/44 pair takes razmer only
                                    ' when TextBox1 is not "0", property 52 + 0.1 reaches twice
                                    ' property 15, and property 54 + 0.1 falls short of it.
                                    ' Example: property 15 = 10 gives 20; 52 = 19.95 passes (20.05
                                    ' ≥ 20) and 54 = 15 fails (15.1 < 20), so indeks decides.
                                    ' Every other outcome sets both to the minimum.
                                    If TextBox1.Text <> "0" Then
                                        If (Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * Form1.vardynamicblockpropertiesBlPAM(15).value) Then
                                            If (Form1.vardynamicblockpropertiesBlPAM(54).value + 0.1) >= (2 * Form1.vardynamicblockpropertiesBlPAM(15).value) Then
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                            Else
                                                If indeks = 0 Then
                                                    Form1.vardynamicblockpropertiesBlPAM(31).value = (razmer) * Form1.MASHTAB / 2
                                                    Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                End If
                                                If indeks = 1 Then
                                                    Form1.vardynamicblockpropertiesBlPAM(44).value = (razmer) * Form1.MASHTAB / 2
                                                    Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                End If
                                            End If
                                        Else
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                        End If
                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                        Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                    End If
                                End If

                            Else

                                ' Without ComboBox6 text and without the caption, both pairs are
                                ' reset so that no stale second size remains.
                                Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                            End If

                        End If


                        ' Index 1 mirrors index 0, except that the size goes into property 48 and
                        ' 33 takes the minimum; the pair rules that follow match the index 0
                        ' branch line for line.
                        If ComboBox4.SelectedIndex = 1 Then
                            ComboBox6.Enabled = False
                            Form1.vardynamicblockpropertiesBlPAM(48).value = (TextBox5.Text) * Form1.MASHTAB / 2
                            Form1.vardynamicblockpropertiesBlPAM(33).value = 0.0001 * Form1.MASHTAB
                            Form1.vardynamicblockpropertiesBlPAM(58).value = 0.0001 * Form1.MASHTAB
                            ' Uses the same Nothing-as-empty test as the index 0 branch, so an
                            ' empty ComboBox6 outside the caption resets all four pair properties.
                            If ComboBox6.Text <> Nothing Or Label1.Text = "1. L между стойками, мм" Then

                                If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                    If indeks = 0 Then
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = (razmer) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                    End If
                                    If indeks = 1 Then
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = (razmer) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                    End If
                                Else
                                    Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                    Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                End If

                                If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                    If indeks = 0 Then
                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (razmer) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                    End If
                                    If indeks = 1 Then
                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (razmer) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                    End If
                                Else
                                    ' Uses the same TextBox1, 52 and 54 test against twice
                                    ' property 15 as the index 0 branch.
                                    If TextBox1.Text <> "0" Then
                                        If (Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * Form1.vardynamicblockpropertiesBlPAM(15).value) Then
                                            If (Form1.vardynamicblockpropertiesBlPAM(54).value + 0.1) >= (2 * Form1.vardynamicblockpropertiesBlPAM(15).value) Then
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                            Else
                                                If indeks = 0 Then
                                                    Form1.vardynamicblockpropertiesBlPAM(31).value = (razmer) * Form1.MASHTAB / 2
                                                    Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                End If
                                                If indeks = 1 Then
                                                    Form1.vardynamicblockpropertiesBlPAM(44).value = (razmer) * Form1.MASHTAB / 2
                                                    Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                End If
                                            End If
                                        Else
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                        End If
                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                        Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                    End If
                                End If


                            Else
                                Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                            End If
                        End If

                        'ЕСЛИ ВЫБРАНО "УТОЛЩЕНИЕ ПО ВНЕШ. ДИАМ"
                        If ComboBox4.SelectedIndex = 2 Then
                            ' Index 2 enables ComboBox6 and puts the size into property 58. Here
                            ' the pairs read TextBox7 and the ComboBox6 index directly, ignoring
                            ' razmer and indeks.
                            ComboBox6.Enabled = True
                            Form1.vardynamicblockpropertiesBlPAM(48).value = 0.0001 * Form1.MASHTAB
                            Form1.vardynamicblockpropertiesBlPAM(33).value = 0.0001 * Form1.MASHTAB
                            Form1.vardynamicblockpropertiesBlPAM(58).value = (TextBox5.Text) * Form1.MASHTAB / 2

                            ' With ComboBox6 empty, nothing in 31, 35, 44 or 46 changes, unlike
                            ' indexes 0 and 1, which reset them.
                            If ComboBox6.Text <> Nothing Then

                                If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                    If ComboBox6.SelectedIndex = 0 Then
                                        ' Example: TextBox7 "30" with MASHTAB 2 gives 30 × 2 / 2 =
                                        ' 30 in property 35.
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = (TextBox7.Text) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB

                                    End If

                                    If ComboBox6.SelectedIndex = 1 Then
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = (TextBox7.Text) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                    End If
                                Else
                                    Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                    Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                End If

                                If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                    If ComboBox6.SelectedIndex = 0 Then
                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (TextBox7.Text) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                    End If

                                    If ComboBox6.SelectedIndex = 1 Then
                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (TextBox7.Text) * Form1.MASHTAB / 2
                                        Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                    End If
                                Else
                                    Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                    Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                End If

                            End If


                        End If

                    End If

                    ' Layout 50 checks properties 18 and 24 instead and writes the size into a
                    ' single property chosen by ComboBox4. It then stores the size in column 29 of
                    ' the current row and passes BlockPAM with that row to SOHRAN2023; layout 5 in
                    ' this branch does neither.
                    If Form1.koffBL = 50 Then 'ПРОВЕРКА ПОДКОСА УГОЛ
                        'ПРОВЕРКА ПОДКОСА И ШИРИНЫ ОПОРЫ

                        Try
                            ' This is the same half-plus-half limit as layout 5, applied to 18 and
                            ' then 24, with a toast and exit on failure.
                            If Form1.vardynamicblockpropertiesBlPAM(18).value > 0.1 Then
                                If Form1.vardynamicblockpropertiesBlPAM(18).value < ((TextBox5.Text / 2) + (TextBox7.Text / 2)) Then
                                    Try
                                        Dim toast2 As New ToastForm(rng.Next(2000, 2000), "Размеры опоры больше длины подкоса!!!") With {.Height = rng.Next(100, 100)}
                                        toast2.Show()
                                    Catch ex As Exception
                                    End Try

                                    Exit Sub
                                End If
                            End If

                            If Form1.vardynamicblockpropertiesBlPAM(24).value > 0.1 Then
                                If Form1.vardynamicblockpropertiesBlPAM(24).value < ((TextBox5.Text / 2) + (TextBox7.Text / 2)) Then
                                    Try
                                        Dim toast2 As New ToastForm(rng.Next(2000, 2000), "Размеры опоры больше длины подкоса!!!") With {.Height = rng.Next(100, 100)}
                                        toast2.Show()
                                    Catch ex As Exception
                                    End Try

                                    Exit Sub
                                End If
                            End If
                        Catch ex As Exception
                        End Try

                        ' When at least one of 18 and 24 is in use and Label1 does not show the
                        ' caption, TextBox7 takes the text of TextBox5.
                        If (Form1.vardynamicblockpropertiesBlPAM(18).value < 0.1) And (Form1.vardynamicblockpropertiesBlPAM(24).value < 0.1) Then
                        Else


                            If Label1.Text <> "1. L между стойками, мм" Then


                                TextBox7.Text = TextBox5.Text


                            End If
                        End If

                        ' voltDIAM1 stays 1 when TextBox5 does not convert to Double. Because Val
                        ' already passed, text such as "0.5mm" gets this far (Val gives 0.5),
                        ' fails the conversion, and 1 is then written and stored.
                        Dim voltDIAM1 As Double = 1
                        Try
                            voltDIAM1 = TextBox5.Text
                        Catch ex As Exception
                        End Try


                        ' Index 0 writes property 6, index 1 writes 8 and index 2 writes the
                        ' property at index DISTANCE. Unlike layout 5, the other two properties
                        ' are not reset here.
                        If ComboBox4.SelectedIndex = 0 Then
                            ComboBox6.Enabled = False
                            Form1.vardynamicblockpropertiesBlPAM(6).value = (voltDIAM1) * Form1.MASHTAB / 2
                        End If


                        If ComboBox4.SelectedIndex = 1 Then
                            ComboBox6.Enabled = False
                            Form1.vardynamicblockpropertiesBlPAM(8).value = (voltDIAM1) * Form1.MASHTAB / 2
                        End If


                        'ЕСЛИ ВЫБРАНО "УТОЛЩЕНИЕ ПО ВНЕШ. ДИАМ"
                        If ComboBox4.SelectedIndex = 2 Then
                            ComboBox6.Enabled = True
                            Form1.vardynamicblockpropertiesBlPAM(DISTANCE).value = (voltDIAM1) * Form1.MASHTAB / 2
                        End If

                        Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29) = voltDIAM1
                        Корректировка_новая.SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)


                    End If

                    ' PROVERKA runs after either layout, and also when koffBL is neither 5 nor 50,
                    ' always before Update.
                    PROVERKA()


                    ' Update is called once, after every property write of this pass.
                    Form1.BlockPAM.Update()

                Else
                    'ПРОХОД ПО ВСЕМ БЛОКАМ
                    Корректировка_новая.ProgressBar1.Visible = True
                    Корректировка_новая.ProgressBar1.Minimum = 0
                    Корректировка_новая.ProgressBar1.Maximum = Корректировка_новая.Kolvl
                    Корректировка_новая.ProgressBar1.Value = 0
                    Корректировка_новая.ProgressBar1.Step = 1
                    ' Each row i from 1 to Kolvl becomes the current block, and a Kolvl of 0 runs
                    ' no rows. Only PROVERKA and the closing reset then follow.
                    For i = 1 To Корректировка_новая.Kolvl
                        Try
                        ' The progress bar steps before any check, so rows skipped by Continue For
                        ' still advance it. kolBLOK, BlockPAM (column 51) and the property
                        ' collection (column 53) are switched first, so the shared code below
                        ' writes to row i.
                        Form1.kolBLOK = i
                        Корректировка_новая.ProgressBar1.PerformStep()
                        Form1.BlockPAM = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 51)
                        Form1.vardynamicblockpropertiesBlPAM = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 53)

                        ' Columns 38, 39 and 31 are read here and, in layout 5, written back
                        ' unchanged at the end of the row. In that layout, column 29 then takes
                        ' TextBox5's text and column 30 takes razmer.
                        Dim voltdlin1 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38)
                        Dim voltdlin2 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 39)
                        Dim voltdlin3 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 31)

                        ' The row's column 27 name takes the role of ComboBox4, column 28 takes
                        ' the role of ComboBox6, and column 30 replaces TextBox7 in the limit
                        ' check.
                        Dim voltPROFIL As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 27)
                        Dim voltYGOL As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29)
                        Dim voltYGOL1 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28)
                        Dim voltYGOL0 As String = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 30)

                        If Form1.koffBL = 5 Then 'ПРОВЕРКА ПОДКОСА СГИБ
                            'ПРОВЕРКА ПОДКОСА И ШИРИНЫ ОПОРЫ

                            Try
                                ' This is the single-block limit with the row's column 30 value in
                                ' place of TextBox7. A failing row is skipped with Continue For,
                                ' without a toast or changes, and the loop goes on. Example:
                                ' TextBox5 "40", column 30 "30" and property 15 = 30 give 30 < 35,
                                ' so the row is skipped.
                                If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                    If Form1.vardynamicblockpropertiesBlPAM(15).value < ((TextBox5.Text / 2) + (voltYGOL0 / 2)) Then
                                        Continue For
                                    End If
                                End If

                                If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                    If Form1.vardynamicblockpropertiesBlPAM(13).value < ((TextBox5.Text / 2) + (voltYGOL0 / 2)) Then
                                        Continue For
                                    End If
                                End If
                            Catch ex As Exception
                            End Try

                            'ПРОВЕРКА ПОДКОСА И ШИРИНЫ ОПОРЫ

                            Dim razmer As String = TextBox7.Text
                            ' indeks starts from ComboBox6, but a column 28 name of
                            ' "Прямоугольник" sets it to 0 and "Круг" sets it to 1. Any other name
                            ' keeps the ComboBox6 index.
                            Dim indeks As Integer = ComboBox6.SelectedIndex

                            If voltYGOL1 = "Прямоугольник" Then
                                indeks = 0
                            End If
                            If voltYGOL1 = "Круг" Then
                                indeks = 1
                            End If


                            ' With neither 15 nor 13 in use, razmer becomes the row's own column
                            ' 30 value, so each row keeps its own second size instead of sharing
                            ' TextBox7.
                            If (Form1.vardynamicblockpropertiesBlPAM(15).value < 0.1) And (Form1.vardynamicblockpropertiesBlPAM(13).value < 0.1) Then
                                razmer = voltYGOL0
                            Else

                                Mozhno = 1


                                ' Outside the caption, TextBox7 takes TextBox5, and the 35/46 and
                                ' 31/44 pairs are written at once from TextBox7 by the column 28
                                ' name. razmer then follows TextBox7, and any failure inside is
                                ' swallowed so Mozhno is still cleared.
                                If Label1.Text <> "1. L между стойками, мм" Then
                                    Mozhno = 1
                                    Try
                                        TextBox7.Text = TextBox5.Text
                                        If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                            If voltYGOL1 = "Прямоугольник" Then
                                                Form1.vardynamicblockpropertiesBlPAM(35).value = (TextBox7.Text) * Form1.MASHTAB / 2
                                                Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                            End If
                                            If voltYGOL1 = "Круг" Then
                                                Form1.vardynamicblockpropertiesBlPAM(46).value = (TextBox7.Text) * Form1.MASHTAB / 2
                                                Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                            End If
                                        Else
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                        End If

                                        If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                            If voltYGOL1 = "Прямоугольник" Then
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = (TextBox7.Text) * Form1.MASHTAB / 2
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                            End If
                                            If voltYGOL1 = "Круг" Then
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = (TextBox7.Text) * Form1.MASHTAB / 2
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                            End If
                                        Else
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                        End If


                                    Catch ex As Exception
                                    End Try

                                    Mozhno = 0
                                    razmer = TextBox7.Text
                                Else

                                    ' With the caption shown, razmer is TextBox5, and the row's
                                    ' column 27 name overrides the column 28 choice of indeks.
                                    razmer = TextBox5.Text

                                    If voltPROFIL = "Прямоугольник" Then
                                        indeks = 0
                                    End If
                                    If voltPROFIL = "Круг" Then
                                        indeks = 1
                                    End If
                                End If

                                Mozhno = 0
                            End If


                            ' "Прямоугольник" in column 27 behaves like ComboBox4 index 0, "Круг"
                            ' like index 1 and "Треугольник" like index 2. A name matching none of
                            ' them leaves 33, 48, 58 and the pairs unchanged for this row.
                            If voltPROFIL = "Прямоугольник" Then

                                ' ComboBox6 stays enabled while it shows "*РАЗНЫЕ*"; otherwise it
                                ' is disabled as in the single-block path.
                                If ComboBox6.Text <> "*РАЗНЫЕ*" Then ComboBox6.Enabled = False
                                Form1.vardynamicblockpropertiesBlPAM(33).value = (TextBox5.Text) * Form1.MASHTAB / 2
                                Form1.vardynamicblockpropertiesBlPAM(48).value = 0.0001 * Form1.MASHTAB
                                Form1.vardynamicblockpropertiesBlPAM(58).value = 0.0001 * Form1.MASHTAB

                                If ComboBox6.Text <> Nothing Or Label1.Text = "1. L между стойками, мм" Then


                                    If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                        If indeks = 0 Then
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = (razmer) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                        End If
                                        If indeks = 1 Then
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = (razmer) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                        End If
                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                    End If


                                    If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                        If indeks = 0 Then
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (razmer) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                        End If
                                        If indeks = 1 Then
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (razmer) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                        End If
                                    Else
                                        ' This is the same TextBox1, 52 and 54 test as the
                                        ' single-block path, now applied with the row's razmer and
                                        ' indeks.
                                        If TextBox1.Text <> "0" Then
                                            If (Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * Form1.vardynamicblockpropertiesBlPAM(15).value) Then
                                                If (Form1.vardynamicblockpropertiesBlPAM(54).value + 0.1) >= (2 * Form1.vardynamicblockpropertiesBlPAM(15).value) Then
                                                    Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                    Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                Else
                                                    If indeks = 0 Then
                                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (razmer) * Form1.MASHTAB / 2
                                                        Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                    End If
                                                    If indeks = 1 Then
                                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (razmer) * Form1.MASHTAB / 2
                                                        Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                    End If
                                                End If
                                            Else
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                            End If
                                        Else
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                        End If
                                    End If

                                Else

                                    Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                    Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                    Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                    Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                End If

                            End If


                            If voltPROFIL = "Круг" Then

                                ' ComboBox6 follows the same "*РАЗНЫЕ*" rule as the
                                ' "Прямоугольник" branch above.
                                If ComboBox6.Text <> "*РАЗНЫЕ*" Then ComboBox6.Enabled = False
                                Form1.vardynamicblockpropertiesBlPAM(48).value = (TextBox5.Text) * Form1.MASHTAB / 2
                                Form1.vardynamicblockpropertiesBlPAM(33).value = 0.0001 * Form1.MASHTAB
                                Form1.vardynamicblockpropertiesBlPAM(58).value = 0.0001 * Form1.MASHTAB
                                If ComboBox6.Text <> Nothing Or Label1.Text = "1. L между стойками, мм" Then

                                    If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                        If indeks = 0 Then

                                            Form1.vardynamicblockpropertiesBlPAM(35).value = (razmer) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                        End If

                                        If indeks = 1 Then

                                            Form1.vardynamicblockpropertiesBlPAM(46).value = (razmer) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                        End If
                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB

                                    End If


                                    If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                        If indeks = 0 Then
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (razmer) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                        End If

                                        If indeks = 1 Then
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (razmer) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                        End If
                                    Else
                                        If TextBox1.Text <> "0" Then
                                            If (Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * Form1.vardynamicblockpropertiesBlPAM(15).value) Then
                                                If (Form1.vardynamicblockpropertiesBlPAM(54).value + 0.1) >= (2 * Form1.vardynamicblockpropertiesBlPAM(15).value) Then
                                                    Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                    Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                Else
                                                    If indeks = 0 Then
                                                        Form1.vardynamicblockpropertiesBlPAM(31).value = (razmer) * Form1.MASHTAB / 2
                                                        Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                                    End If
                                                    If indeks = 1 Then
                                                        Form1.vardynamicblockpropertiesBlPAM(44).value = (razmer) * Form1.MASHTAB / 2
                                                        Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                    End If
                                                End If
                                            Else
                                                Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                                Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                            End If
                                        Else
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                        End If
                                    End If


                                Else
                                    Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                    Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                    Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                    Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                End If
                            End If

                            ' "Треугольник" reads TextBox7 and the ComboBox6 index directly, as
                            ' index 2 does, so every such row gets the same second size and
                            ' choice.
                            If voltPROFIL = "Треугольник" Then
                                ComboBox6.Enabled = True
                                Form1.vardynamicblockpropertiesBlPAM(48).value = 0.0001 * Form1.MASHTAB
                                Form1.vardynamicblockpropertiesBlPAM(33).value = 0.0001 * Form1.MASHTAB
                                Form1.vardynamicblockpropertiesBlPAM(58).value = (TextBox5.Text) * Form1.MASHTAB / 2

                                ' With ComboBox6 empty, this row's pair properties are left as
                                ' they were.
                                If ComboBox6.Text <> Nothing Then

                                    If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then
                                        If ComboBox6.SelectedIndex = 0 Then
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = (TextBox7.Text) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                        End If

                                        If ComboBox6.SelectedIndex = 1 Then
                                            Form1.vardynamicblockpropertiesBlPAM(46).value = (TextBox7.Text) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                        End If
                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(35).value = 0.0001 * Form1.MASHTAB
                                        Form1.vardynamicblockpropertiesBlPAM(46).value = 0.0001 * Form1.MASHTAB
                                    End If

                                    If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then
                                        If ComboBox6.SelectedIndex = 0 Then
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = (TextBox7.Text) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                        End If

                                        If ComboBox6.SelectedIndex = 1 Then
                                            Form1.vardynamicblockpropertiesBlPAM(44).value = (TextBox7.Text) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                        End If
                                    Else
                                        Form1.vardynamicblockpropertiesBlPAM(31).value = 0.0001 * Form1.MASHTAB
                                        Form1.vardynamicblockpropertiesBlPAM(44).value = 0.0001 * Form1.MASHTAB
                                    End If

                                End If


                            End If

                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38) = voltdlin1
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 39) = voltdlin2
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 31) = voltdlin3

                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 27) = voltPROFIL

                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29) = TextBox5.Text
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28) = voltYGOL1
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 30) = razmer

                        End If

                        ' This is layout 50 for one row. Rows failing the 18/24 limit against
                        ' column 30 are skipped silently, and the others get the size, column 29
                        ' and SOHRAN2023 just as in the single-block layout 50 path.
                        If Form1.koffBL = 50 Then 'ПРОВЕРКА ПОДКОСА УГОЛ
                            'ПРОВЕРКА ПОДКОСА И ШИРИНЫ ОПОРЫ

                            Try
                                If Form1.vardynamicblockpropertiesBlPAM(18).value > 0.1 Then
                                    If Form1.vardynamicblockpropertiesBlPAM(18).value < ((TextBox5.Text / 2) + (voltYGOL0 / 2)) Then
                                        Continue For
                                    End If
                                End If

                                If Form1.vardynamicblockpropertiesBlPAM(24).value > 0.1 Then
                                    If Form1.vardynamicblockpropertiesBlPAM(24).value < ((TextBox5.Text / 2) + (voltYGOL0 / 2)) Then
                                        Continue For
                                    End If
                                End If
                            Catch ex As Exception
                            End Try

                            If (Form1.vardynamicblockpropertiesBlPAM(18).value < 0.1) And (Form1.vardynamicblockpropertiesBlPAM(24).value < 0.1) Then
                            Else

                                ' Outside the caption, TextBox7 takes TextBox5, and that value
                                ' halved and scaled goes into properties 13 and 20 for a
                                ' "Прямоугольник" row or into 15 and 22 for a "Круг" row. It is
                                ' then stored in column 30. Example: "40" with MASHTAB 1 gives 20
                                ' in both properties.
                                If Label1.Text <> "1. L между стойками, мм" Then
                                    Mozhno = 1

                                    Try
                                        TextBox7.Text = TextBox5.Text


                                        ' voltDIAM2 stays 1 if TextBox7 does not convert, and that
                                        ' 1 is what the properties and column 30 then receive.
                                        Dim voltDIAM2 As Double = 1
                                        Try
                                            voltDIAM2 = TextBox7.Text
                                        Catch ex As Exception
                                        End Try


                                        If voltYGOL1 = "Прямоугольник" Then
                                            Form1.vardynamicblockpropertiesBlPAM(13).value = (voltDIAM2) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(20).value = (voltDIAM2) * Form1.MASHTAB / 2
                                        End If
                                        If voltYGOL1 = "Круг" Then
                                            Form1.vardynamicblockpropertiesBlPAM(15).value = (voltDIAM2) * Form1.MASHTAB / 2
                                            Form1.vardynamicblockpropertiesBlPAM(22).value = (voltDIAM2) * Form1.MASHTAB / 2
                                        End If


                                        Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 30) = voltDIAM2

                                    Catch ex As Exception
                                    End Try
                                    Mozhno = 0

                                End If
                            End If


                            ' As in the single-block path, an unconvertible TextBox5 leaves
                            ' voltDIAM1 at 1.
                            Dim voltDIAM1 As Double = 1
                            Try
                                voltDIAM1 = TextBox5.Text
                            Catch ex As Exception
                            End Try


                            ' The column 27 name picks property 6, 8 or DISTANCE in the same way
                            ' ComboBox4 does in the single-block path.
                            If voltPROFIL = "Прямоугольник" Then
                                If ComboBox6.Text <> "*РАЗНЫЕ*" Then ComboBox6.Enabled = False
                                Form1.vardynamicblockpropertiesBlPAM(6).value = (voltDIAM1) * Form1.MASHTAB / 2
                            End If


                            If voltPROFIL = "Круг" Then
                                If ComboBox6.Text <> "*РАЗНЫЕ*" Then ComboBox6.Enabled = False
                                Form1.vardynamicblockpropertiesBlPAM(8).value = (voltDIAM1) * Form1.MASHTAB / 2
                            End If


                            'ЕСЛИ ВЫБРАНО "УТОЛЩЕНИЕ ПО ВНЕШ. ДИАМ"
                            If voltPROFIL = "Треугольник" Then
                                ComboBox6.Enabled = True
                                Form1.vardynamicblockpropertiesBlPAM(DISTANCE).value = (voltDIAM1) * Form1.MASHTAB / 2
                            End If

                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29) = voltDIAM1

                            Корректировка_новая.SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                        End If

                        ' Update runs per row inside the Try, so a row that fails earlier in its
                        ' pass is not updated.
                        Form1.BlockPAM.Update()
                        Catch ex As Exception
                            ' Clearing Mozhno here keeps a row that fails while the flag is 1 from
                            ' blocking every later run of this handler.
                            Mozhno = 0
                        End Try
                    Next

                    ' PROVERKA runs once after all rows, not once per row.
                    PROVERKA()

                    ' kolBLOK ends at 2 rather than 1, so the next edit again goes through all
                    ' rows unless other code sets it to 1. BlockPAM and the property collection
                    ' stay on the row loaded last.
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
