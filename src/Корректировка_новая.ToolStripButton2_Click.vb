' Prepares and opens the geometry-correction dialog Корректировка_новая_геометрия for the selected
' blocks when ToolStripButton2 is clicked. For each of Kolvl blocks it derives D, B, h, a section
' shape with size a, and a second shape with size b. These come from Form1's dynamic block
' properties when koffBL is 5, or from values already stored in masBLOCK2023 when it is 50, and
' are written back into that block's row of masBLOCK2023. Block 1 fills the dialog's fields, and
' each later block that differs turns a field into *РАЗНЫЕ*. Reference values are then looked up
' in Первоначальная_База.DataGridView3 and compared with the dialog's fields before it opens
' modally.
Partial Public Class Корректировка_новая
    Inherits Form

    ''' <summary>
    ''' Runs in four stages inside one outer Try. First, per-block values are gathered into the
    ''' dialog and into masBLOCK2023. Then the *РАЗНЫЕ* combo boxes are made editable, reference
    ''' values are looked up in Первоначальная_База.DataGridView3, and fields that differ from their
    ''' reference are flagged. An exception outside the inner Try blocks ends the whole method and
    ''' the dialog is not opened. Each inner Try has an empty Catch, so a failure there silently
    ''' skips only the rest of that step.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Try
            Корректировка_новая_геометрия.Close()

            Корректировка_новая_геометрия.Mozhno = 1
            ' The block count is copied once, and blocks are numbered from 1 as the first index of
            ' masBLOCK2023. When Kolvl is 0 the loop does not run and the dialog fields keep what
            ' they held before; only the reference lookup and the comparison below still run.
            Dim kolvo As Integer = Kolvl
            ' Block 1 writes its values straight into the dialog. Every later block computes the
            ' same values into the locals only, so the dialog keeps block 1's values for the
            ' comparison at the end of each pass.
            For qwer As Integer = 1 To kolvo
                ' The property set is reloaded from the block's stored copy in column 53 when
                ' several blocks are selected. With one block, the set Form1 already holds is
                ' used.
                If (Form1.koffBL = 5 Or Form1.koffBL = 50) And Kolvl > 1 Then
                    ' Column 53 holds this block's own property collection. Every property index
                    ' read below for this block, such as 15, 18, 33 or 52, is taken from this set
                    ' rather than from the one Form1 held before the click.
                    Form1.vardynamicblockpropertiesBlPAM = masBLOCK2023(qwer, 53)
                End If
                ' One block's values. v1popup, v1popup2 and v1popup3 are D, B and h as text,
                ' v1popup4 is the index of ComboBox4's shape and v1popup5 the value a. v2popup is
                ' the index of ComboBox6's shape and v2popup2 the value b. They are declared
                ' inside the loop, so each block starts from these defaults, and whatever they
                ' hold after the branches is written back to masBLOCK2023 below.
                Dim v1popup As String = "" '1     D
                Dim v1popup2 As String = ""
                Dim v1popup3 As String = ""
                Dim v1popup4 As Integer = 0
                Dim v1popup5 As String = ""
                Dim v2popup As Integer = 0   '2 
                Dim v2popup2 As String = "" '2 
                ' For block 1 the values pass through the dialog's controls and are read back into
                ' the locals at the end of this branch, so controls and stored values agree.
                If qwer = 1 Then
                    ' koffBL 5: D, B and h are computed from the dynamic block properties, each
                    ' multiplied by 1000 and divided by Form1.MASHTAB.
                    If Form1.koffBL = 5 Then
                        Корректировка_новая_геометрия.TextBox1.Text = ((Form1.vardynamicblockpropertiesBlPAM(15).value * 1000) / Form1.MASHTAB) 'D
                        ' The test multiplies the text back by Form1.MASHTAB, so it really
                        ' compares property × 1000 with 300 whatever the scale. Example: property
                        ' 15 = 0.25 with MASHTAB 2 puts 125 in the box, and 125 × 2 = 250 < 300,
                        ' so D becomes 0. Property 15 = 0.5 gives 250, and 250 × 2 = 500, so 250
                        ' stays.
                        If Корректировка_новая_геометрия.TextBox1.Text * Form1.MASHTAB < 300 Then
                            Корректировка_новая_геометрия.TextBox1.Text = "0"
                        End If

                        Корректировка_новая_геометрия.TextBox2.Text = ((Form1.vardynamicblockpropertiesBlPAM(13).value * 1000) / Form1.MASHTAB) 'B
                        ' The Text is implicitly converted to Double for the multiplication. It
                        ' was just written from a Double using the current culture, so the
                        ' conversion reads the same number back.
                        If Корректировка_новая_геометрия.TextBox2.Text * Form1.MASHTAB < 300 Then
                            Корректировка_новая_геометрия.TextBox2.Text = "0"
                        End If


                        Корректировка_новая_геометрия.TextBox3.Text = ((Form1.vardynamicblockpropertiesBlPAM(50).value * 1000) / Form1.MASHTAB) 'h
                        ' h from property 50 is zeroed by the same rule. Afterwards h takes part
                        ' only in the *РАЗНЫЕ* check and in the comparison with TextBox3B.
                        If Корректировка_новая_геометрия.TextBox3.Text * Form1.MASHTAB < 300 Then
                            Корректировка_новая_геометрия.TextBox3.Text = "0"
                        End If

                        ' Decides whether the b field is usable. TextBox7 is enabled first, so a
                        ' block that fails the condition below does not keep a disabled state left
                        ' by an earlier click.
                        Try
                            Корректировка_новая_геометрия.TextBox7.Enabled = True

                            ' Only a non-zero D is checked. With D zeroed this step changes
                            ' nothing except TextBox7.Enabled.
                            If Корректировка_новая_геометрия.TextBox1.Text <> "0" Then

                                ' Compares property 52 with twice property 15, allowing 0.1 of
                                ' slack. Example: property 15 = 0.3 and property 52 = 0.5 give 0.6
                                ' ≥ 0.6, so the branch runs. With property 52 = 0.45 the sum is
                                ' 0.55 < 0.6 and D stays as read from property 15.
                                If (Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * Form1.vardynamicblockpropertiesBlPAM(15).value) Then
                                    Корректировка_новая_геометрия.TextBox7.Enabled = False
                                    Корректировка_новая_геометрия.TextBox7.Text = ""
                                    ' The item at index 2 is removed only while ComboBox4 has
                                    ' exactly three items, so several blocks reaching this line
                                    ' remove one item, not one each.
                                    If Корректировка_новая_геометрия.ComboBox4.Items.Count = 3 Then
                                        Корректировка_новая_геометрия.ComboBox4.Items.RemoveAt(2)
                                    End If

                                    ' When property 54 also reaches twice property 15, D is
                                    ' replaced by property 52 scaled in the same way, and B is
                                    ' disabled and emptied. B then holds "" rather than "0", so
                                    ' the later test for D and B both being "0" cannot be true for
                                    ' this block.
                                    If Form1.vardynamicblockpropertiesBlPAM(54).value + 0.1 >= (2 * Form1.vardynamicblockpropertiesBlPAM(15).value) Then
                                        Корректировка_новая_геометрия.TextBox1.Text = ((Form1.vardynamicblockpropertiesBlPAM(52).value * 1000) / Form1.MASHTAB)
                                        Корректировка_новая_геометрия.TextBox2.Enabled = False
                                        Корректировка_новая_геометрия.TextBox2.Text = ""
                                    Else
                                        ' Otherwise the outcome depends on B. A zeroed B keeps D
                                        ' from property 15 and disables B, while a non-zero B
                                        ' replaces D with property 52 and leaves B editable.
                                        If Корректировка_новая_геометрия.TextBox2.Text = "0" Then

                                            Корректировка_новая_геометрия.TextBox1.Text = ((Form1.vardynamicblockpropertiesBlPAM(15).value * 1000) / Form1.MASHTAB)
                                            Корректировка_новая_геометрия.TextBox2.Enabled = False
                                            Корректировка_новая_геометрия.TextBox2.Text = ""
                                        Else

                                            Корректировка_новая_геометрия.TextBox1.Text = ((Form1.vardynamicblockpropertiesBlPAM(52).value * 1000) / Form1.MASHTAB)
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        ' Chooses the section shape and a. Properties 33, 48 and 58 are tested in
                        ' that order and each match overwrites the previous one, so when several
                        ' are at least 0.149 the last wins. a is twice the property divided by
                        ' Form1.MASHTAB, without the × 1000 used for D, B and h, and any decimal
                        ' point becomes a comma.
                        Try
                            ' Example: property 33 = 0.2 with MASHTAB 1 gives 0.4, shown as 0,4.
                            ' ComboBox4 then selects index 0 and ComboBox6 is disabled.
                            If Form1.vardynamicblockpropertiesBlPAM(33).value >= 0.149 Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                Корректировка_новая_геометрия.ComboBox4.SelectedIndex = 0
                                Корректировка_новая_геометрия.TextBox5.Text = CStr((Form1.vardynamicblockpropertiesBlPAM(33).value * 2) / Form1.MASHTAB).Replace(".", ",")
                                ' Text that contains 99999 or 0000 is parsed with CDbl and rounded
                                ' to one decimal, which cuts long tails left by floating-point
                                ' arithmetic. CDbl parses with the current culture, and the
                                ' rounded Double is turned back into text the same way.
                                If Корректировка_новая_геометрия.TextBox5.Text.Contains("99999") Or Корректировка_новая_геометрия.TextBox5.Text.Contains("0000") Then
                                    Корректировка_новая_геометрия.TextBox5.Text = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox5.Text), 1)
                                End If
                            End If
                            ' Property 48 selects index 1, with a taken from it, and replaces any
                            ' value set from property 33.
                            If Form1.vardynamicblockpropertiesBlPAM(48).value >= 0.149 Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                Корректировка_новая_геометрия.ComboBox4.SelectedIndex = 1
                                Корректировка_новая_геометрия.TextBox5.Text = CStr((Form1.vardynamicblockpropertiesBlPAM(48).value * 2) / Form1.MASHTAB).Replace(".", ",")
                                If Корректировка_новая_геометрия.TextBox5.Text.Contains("99999") Or Корректировка_новая_геометрия.TextBox5.Text.Contains("0000") Then
                                    Корректировка_новая_геометрия.TextBox5.Text = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox5.Text), 1)
                                End If
                            End If
                            ' Property 58 selects index 2, the only section shape for which
                            ' ComboBox6 is enabled. It is tested last, so it overrides 33 and 48.
                            If Form1.vardynamicblockpropertiesBlPAM(58).value >= 0.149 Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = True
                                Корректировка_новая_геометрия.ComboBox4.SelectedIndex = 2
                                Корректировка_новая_геометрия.TextBox5.Text = CStr((Form1.vardynamicblockpropertiesBlPAM(58).value * 2) / Form1.MASHTAB).Replace(".", ",")
                                If Корректировка_новая_геометрия.TextBox5.Text.Contains("99999") Or Корректировка_новая_геометрия.TextBox5.Text.Contains("0000") Then
                                    Корректировка_новая_геометрия.TextBox5.Text = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox5.Text), 1)
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        ' Chooses b. When D and B are both exactly "0" there is nothing to fill:
                        ' ComboBox6 and TextBox7 are disabled, and ComboBox6, TextBox6B and
                        ' TextBox7 are emptied.
                        Try
                            If Корректировка_новая_геометрия.TextBox1.Text = "0" And Корректировка_новая_геометрия.TextBox2.Text = "0" Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                Корректировка_новая_геометрия.TextBox7.Enabled = False
                                Корректировка_новая_геометрия.ComboBox6.Text = Nothing
                                Корректировка_новая_геометрия.TextBox6B.Text = ""
                                Корректировка_новая_геометрия.TextBox7.Text = ""
                            Else
                                ' ComboBox6 follows ComboBox4: it is enabled only for index 2.
                                ' TextBox7 is enabled here even when the D check above disabled
                                ' it, because this step runs later.
                                If Корректировка_новая_геометрия.ComboBox4.SelectedIndex = 2 Then
                                    Корректировка_новая_геометрия.ComboBox6.Enabled = True
                                Else
                                    Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                End If
                                Корректировка_новая_геометрия.TextBox7.Enabled = True
                                ' With a non-zero D, properties 35 and 46 give b. With D zero, and
                                ' therefore B non-zero, properties 31 and 44 give it. The
                                ' threshold is 0.15, slightly above the 0.149 used for a, and
                                ' again a later match overwrites an earlier one.
                                If Корректировка_новая_геометрия.TextBox1.Text <> "0" Then
                                    ' b is twice the property divided by MASHTAB as reached from
                                    ' this class, not Form1.MASHTAB as used for the other values.
                                    ' Example: property 35 = 0.25 with MASHTAB 1 gives 0,5 and
                                    ' selects ComboBox6 index 0.
                                    If Form1.vardynamicblockpropertiesBlPAM(35).value >= 0.15 Then

                                        Корректировка_новая_геометрия.ComboBox6.SelectedIndex = 0
                                        Корректировка_новая_геометрия.TextBox7.Text = CStr((Form1.vardynamicblockpropertiesBlPAM(35).value * 2) / MASHTAB).Replace(".", ",")
                                        If Корректировка_новая_геометрия.TextBox7.Text.Contains("99999") Or Корректировка_новая_геометрия.TextBox7.Text.Contains("0000") Then
                                            Корректировка_новая_геометрия.TextBox7.Text = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox7.Text), 1)
                                        End If
                                    End If
                                    ' Property 46 is checked after 35; when it also reaches 0.15
                                    ' it replaces both the ComboBox6 index and b.
                                    If Form1.vardynamicblockpropertiesBlPAM(46).value >= 0.15 Then

                                        Корректировка_новая_геометрия.ComboBox6.SelectedIndex = 1
                                        Корректировка_новая_геометрия.TextBox7.Text = CStr((Form1.vardynamicblockpropertiesBlPAM(46).value * 2) / MASHTAB).Replace(".", ",")
                                        If Корректировка_новая_геометрия.TextBox7.Text.Contains("99999") Or Корректировка_новая_геометрия.TextBox7.Text.Contains("0000") Then
                                            Корректировка_новая_геометрия.TextBox7.Text = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox7.Text), 1)
                                        End If
                                    End If
                                Else
                                    ' Same pairing for a zero D, read from properties 31 and 44
                                    ' instead.
                                    If Form1.vardynamicblockpropertiesBlPAM(31).value >= 0.15 Then

                                        Корректировка_новая_геометрия.ComboBox6.SelectedIndex = 0
                                        Корректировка_новая_геометрия.TextBox7.Text = CStr((Form1.vardynamicblockpropertiesBlPAM(31).value * 2) / MASHTAB).Replace(".", ",")
                                        If Корректировка_новая_геометрия.TextBox7.Text.Contains("99999") Or Корректировка_новая_геометрия.TextBox7.Text.Contains("0000") Then
                                            Корректировка_новая_геометрия.TextBox7.Text = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox7.Text), 1)
                                        End If
                                    End If
                                    If Form1.vardynamicblockpropertiesBlPAM(44).value >= 0.15 Then

                                        Корректировка_новая_геометрия.ComboBox6.SelectedIndex = 1
                                        Корректировка_новая_геометрия.TextBox7.Text = CStr((Form1.vardynamicblockpropertiesBlPAM(44).value * 2) / MASHTAB).Replace(".", ",")
                                        If Корректировка_новая_геометрия.TextBox7.Text.Contains("99999") Or Корректировка_новая_геометрия.TextBox7.Text.Contains("0000") Then
                                            Корректировка_новая_геометрия.TextBox7.Text = Math.Round(CDbl(Корректировка_новая_геометрия.TextBox7.Text), 1)
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    ' koffBL 50: D, B and h are read as stored in columns 38, 39 and 31. These
                    ' hold the already scaled values this method writes back below, so there is no
                    ' × 1000 step and 300 is compared with the stored value directly.
                    If Form1.koffBL = 50 Then
                        Корректировка_новая_геометрия.TextBox1.Text = (masBLOCK2023(qwer, 38)) 'D
                        ' The Text is converted to a number for this test. A stored value that is
                        ' not numeric throws and only the outer Catch handles it, so the dialog is
                        ' not shown and the error message is displayed.
                        If Корректировка_новая_геометрия.TextBox1.Text < 300 Then
                            Корректировка_новая_геометрия.TextBox1.Text = "0"
                        End If

                        Корректировка_новая_геометрия.TextBox2.Text = (masBLOCK2023(qwer, 39)) 'B
                        ' B and h use the same direct threshold: a stored 250 becomes "0", while a
                        ' stored 300 stays.
                        If Корректировка_новая_геометрия.TextBox2.Text < 300 Then
                            Корректировка_новая_геометрия.TextBox2.Text = "0"
                        End If

                        Корректировка_новая_геометрия.TextBox3.Text = (masBLOCK2023(qwer, 31)) 'h
                        ' h from column 31 is zeroed under 300 just like D and B.
                        If Корректировка_новая_геометрия.TextBox3.Text < 300 Then
                            Корректировка_новая_геометрия.TextBox3.Text = "0"
                        End If

                        ' Here property 52 is compared with twice property 18 instead of property
                        ' 15.
                        Try
                            Корректировка_новая_геометрия.TextBox7.Enabled = True
                            ' When the test holds, TextBox7 and B are disabled and emptied and the
                            ' item at index 2 is removed from ComboBox4, but D keeps its stored
                            ' value.
                            If Корректировка_новая_геометрия.TextBox1.Text <> "0" Then
                                If (Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * Form1.vardynamicblockpropertiesBlPAM(18).value) Then
                                    Корректировка_новая_геометрия.TextBox7.Enabled = False
                                    Корректировка_новая_геометрия.TextBox7.Text = ""
                                    If Корректировка_новая_геометрия.ComboBox4.Items.Count = 3 Then
                                        Корректировка_новая_геометрия.ComboBox4.Items.RemoveAt(2)
                                    End If
                                    Корректировка_новая_геометрия.TextBox2.Enabled = False
                                    Корректировка_новая_геометрия.TextBox2.Text = ""
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        ' The section shape comes from the shape name in column 27 rather than
                        ' from properties. A name other than the three listed leaves ComboBox4's
                        ' selection as it was, and a is copied from column 29 as stored.
                        Try

                            If masBLOCK2023(qwer, 27) = "Прямоугольник" Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                Корректировка_новая_геометрия.ComboBox4.SelectedIndex = 0
                            End If
                            If masBLOCK2023(qwer, 27) = "Круг" Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                Корректировка_новая_геометрия.ComboBox4.SelectedIndex = 1
                            End If
                            If masBLOCK2023(qwer, 27) = "Треугольник" Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = True
                                Корректировка_новая_геометрия.ComboBox4.SelectedIndex = 2
                            End If
                            Корректировка_новая_геометрия.TextBox5.Text = masBLOCK2023(qwer, 29) 'a
                        Catch ex As Exception

                        End Try
                        ' Mirrors the koffBL 5 step for b, except that ComboBox6's shape comes
                        ' from the name in column 28 and b is copied from column 30.
                        Try
                            If Корректировка_новая_геометрия.TextBox1.Text = "0" And Корректировка_новая_геометрия.TextBox2.Text = "0" Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                Корректировка_новая_геометрия.TextBox7.Enabled = False
                                Корректировка_новая_геометрия.ComboBox6.Text = Nothing
                                Корректировка_новая_геометрия.TextBox6B.Text = ""
                                Корректировка_новая_геометрия.TextBox7.Text = ""
                            Else
                                If Корректировка_новая_геометрия.ComboBox4.SelectedIndex = 2 Then
                                    Корректировка_новая_геометрия.ComboBox6.Enabled = True
                                Else
                                    Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                End If
                                Корректировка_новая_геометрия.TextBox7.Enabled = True
                                ' Only Прямоугольник and Круг are mapped for ComboBox6; any other
                                ' name in column 28 leaves its selection unchanged.
                                If masBLOCK2023(qwer, 28) = "Прямоугольник" Then
                                    Корректировка_новая_геометрия.ComboBox6.SelectedIndex = 0
                                End If
                                If masBLOCK2023(qwer, 28) = "Круг" Then
                                    Корректировка_новая_геометрия.ComboBox6.SelectedIndex = 1
                                End If
                                Корректировка_новая_геометрия.TextBox7.Text = masBLOCK2023(qwer, 30) 'b
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    ' The locals are read back from the controls, so block 1 stores exactly what
                    ' the dialog shows. For a koffBL other than 5 or 50 nothing above runs, and
                    ' the dialog's current contents are stored. SelectedIndex is -1 when nothing
                    ' is selected, and the write-back maps -1 to no change of shape name.
                    v1popup = Корректировка_новая_геометрия.TextBox1.Text
                    v1popup2 = Корректировка_новая_геометрия.TextBox2.Text
                    v1popup3 = Корректировка_новая_геометрия.TextBox3.Text
                    v1popup4 = Корректировка_новая_геометрия.ComboBox4.SelectedIndex
                    v1popup5 = Корректировка_новая_геометрия.TextBox5.Text
                    v2popup = Корректировка_новая_геометрия.ComboBox6.SelectedIndex
                    v2popup2 = Корректировка_новая_геометрия.TextBox7.Text
                Else
                    ' Later blocks repeat the koffBL 5 rules on the locals only. Each block's
                    ' checks still change the dialog's Enabled states and ComboBox4's items, so
                    ' after the loop these can differ from what block 1 set.
                    If Form1.koffBL = 5 Then
                        ' v1popup is a String, so the Double is converted with the current
                        ' culture, the same way TextBox1.Text was for block 1. Equal values
                        ' therefore give equal text in the *РАЗНЫЕ* comparison.
                        v1popup = ((Form1.vardynamicblockpropertiesBlPAM(15).value * 1000) / Form1.MASHTAB) 'D
                        If v1popup * Form1.MASHTAB < 300 Then
                            v1popup = "0"
                        End If
                        v1popup2 = ((Form1.vardynamicblockpropertiesBlPAM(13).value * 1000) / Form1.MASHTAB) 'B
                        If v1popup2 * Form1.MASHTAB < 300 Then
                            v1popup2 = "0"
                        End If
                        v1popup3 = ((Form1.vardynamicblockpropertiesBlPAM(50).value * 1000) / Form1.MASHTAB) 'h
                        If v1popup3 * Form1.MASHTAB < 300 Then
                            v1popup3 = "0"
                        End If


                        ' Same D check as for block 1, applied to v1popup. b is emptied in
                        ' v2popup2 instead of in TextBox7, though TextBox7.Enabled on the dialog
                        ' is still changed.
                        Try
                            Корректировка_новая_геометрия.TextBox7.Enabled = True

                            ' A D zeroed by the threshold holds "0" here, so a block with a small
                            ' D skips the property 52 test.
                            If v1popup <> "0" Then

                                If (Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * Form1.vardynamicblockpropertiesBlPAM(15).value) Then
                                    Корректировка_новая_геометрия.TextBox7.Enabled = False

                                    v2popup2 = ""
                                    If Корректировка_новая_геометрия.ComboBox4.Items.Count = 3 Then
                                        Корректировка_новая_геометрия.ComboBox4.Items.RemoveAt(2)
                                    End If

                                    ' The property 54 test and the B test below repeat block 1's
                                    ' choice of D; only TextBox2.Enabled is changed on the dialog.
                                    If Form1.vardynamicblockpropertiesBlPAM(54).value + 0.1 >= (2 * Form1.vardynamicblockpropertiesBlPAM(15).value) Then
                                        v1popup = ((Form1.vardynamicblockpropertiesBlPAM(52).value * 1000) / Form1.MASHTAB)
                                        Корректировка_новая_геометрия.TextBox2.Enabled = False
                                        v1popup2 = ""
                                    Else
                                        If v1popup2 = "0" Then
                                            v1popup = ((Form1.vardynamicblockpropertiesBlPAM(15).value * 1000) / Form1.MASHTAB)
                                            Корректировка_новая_геометрия.TextBox2.Enabled = False
                                            v1popup2 = ""
                                        Else
                                            v1popup = ((Form1.vardynamicblockpropertiesBlPAM(52).value * 1000) / Form1.MASHTAB)

                                        End If

                                    End If


                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        Try
                            v1popup4 = -1
                            If Form1.vardynamicblockpropertiesBlPAM(33).value >= 0.149 Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                ' If no section value reaches 0.149, v1popup4 stays -1 and column
                                ' 27 keeps its stored shape. The first block instead
                                ' keeps whatever ComboBox4 already held.
                                v1popup4 = 0
                                ' v1popup5 receives the comma form directly. When it is rounded,
                                ' the Double is assigned back to the String and so converted again
                                ' through the current culture.
                                v1popup5 = CStr((Form1.vardynamicblockpropertiesBlPAM(33).value * 2) / Form1.MASHTAB).Replace(".", ",")
                                If v1popup5.Contains("99999") Or v1popup5.Contains("0000") Then
                                    v1popup5 = Math.Round(CDbl(v1popup5), 1)

                                End If

                            End If

                            ' As for block 1, property 48 overrides 33 and property 58 overrides
                            ' both. Each match sets v1popup4 to the index ComboBox4 would take.
                            If Form1.vardynamicblockpropertiesBlPAM(48).value >= 0.149 Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                v1popup4 = 1
                                v1popup5 = CStr((Form1.vardynamicblockpropertiesBlPAM(48).value * 2) / Form1.MASHTAB).Replace(".", ",")
                                If v1popup5.Contains("99999") Or v1popup5.Contains("0000") Then
                                    v1popup5 = Math.Round(CDbl(v1popup5), 1)
                                End If
                            End If
                            If Form1.vardynamicblockpropertiesBlPAM(58).value >= 0.149 Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = True
                                v1popup4 = 2
                                v1popup5 = CStr((Form1.vardynamicblockpropertiesBlPAM(58).value * 2) / Form1.MASHTAB).Replace(".", ",")
                                If v1popup5.Contains("99999") Or v1popup5.Contains("0000") Then
                                    v1popup5 = Math.Round(CDbl(v1popup5), 1)
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                        Try
                            ' Unlike block 1, the both-zero case records -1 rather than clearing
                            ' ComboBox6's text, so the write-back keeps column 28's name for this
                            ' block. TextBox6B on the dialog is still emptied.
                            If v1popup = "0" And v1popup2 = "0" Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                Корректировка_новая_геометрия.TextBox7.Enabled = False
                                v2popup = -1
                                Корректировка_новая_геометрия.TextBox6B.Text = ""
                                v2popup2 = ""
                            Else
                                If v1popup4 = 2 Then
                                    Корректировка_новая_геометрия.ComboBox6.Enabled = True
                                Else
                                    Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                End If
                                Корректировка_новая_геометрия.TextBox7.Enabled = True
                                ' b follows the same property pairs and 0.15 threshold as for
                                ' block 1, with the results kept in v2popup and v2popup2.
                                If v1popup <> "0" Then
                                    If Form1.vardynamicblockpropertiesBlPAM(35).value >= 0.15 Then
                                        v2popup = 0
                                        v2popup2 = CStr((Form1.vardynamicblockpropertiesBlPAM(35).value * 2) / MASHTAB).Replace(".", ",")
                                        If v2popup2.Contains("99999") Or v2popup2.Contains("0000") Then
                                            v2popup2 = Math.Round(CDbl(v2popup2), 1)
                                        End If
                                    End If
                                    If Form1.vardynamicblockpropertiesBlPAM(46).value >= 0.15 Then
                                        v2popup = 1
                                        v2popup2 = CStr((Form1.vardynamicblockpropertiesBlPAM(46).value * 2) / MASHTAB).Replace(".", ",")
                                        If v2popup2.Contains("99999") Or v2popup2.Contains("0000") Then
                                            v2popup2 = Math.Round(CDbl(v2popup2), 1)
                                        End If
                                    End If
                                Else
                                    If Form1.vardynamicblockpropertiesBlPAM(31).value >= 0.15 Then
                                        v2popup = 0
                                        v2popup2 = CStr((Form1.vardynamicblockpropertiesBlPAM(31).value * 2) / MASHTAB).Replace(".", ",")
                                        If v2popup2.Contains("99999") Or v2popup2.Contains("0000") Then
                                            v2popup2 = Math.Round(CDbl(v2popup2), 1)
                                        End If
                                    End If
                                    If Form1.vardynamicblockpropertiesBlPAM(44).value >= 0.15 Then
                                        v2popup = 1
                                        v2popup2 = CStr((Form1.vardynamicblockpropertiesBlPAM(44).value * 2) / MASHTAB).Replace(".", ",")
                                        If v2popup2.Contains("99999") Or v2popup2.Contains("0000") Then
                                            v2popup2 = Math.Round(CDbl(v2popup2), 1)
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    ' Values are read already converted, as for the first block.
                    If Form1.koffBL = 50 Then
                        ' Example: a stored D of 250 becomes "0" and is written back as "0" to
                        ' column 38 below, so the next click reads 0 again for this block.
                        v1popup = (masBLOCK2023(qwer, 38)) 'D
                        If v1popup < 300 Then
                            v1popup = "0"
                        End If
                        ' B and h from columns 39 and 31 get the same direct 300 threshold.
                        v1popup2 = (masBLOCK2023(qwer, 39)) 'B
                        If v1popup2 < 300 Then
                            v1popup2 = "0"
                        End If
                        v1popup3 = (masBLOCK2023(qwer, 31)) 'h
                        If v1popup3 < 300 Then
                            v1popup3 = "0"
                        End If

                        Try
                            Корректировка_новая_геометрия.TextBox7.Enabled = True
                            If v1popup <> "0" Then
                                ' The property 52 versus twice property 18 check empties v1popup2
                                ' and v2popup2, so "" is written back to columns 39 and 30.
                                If (Form1.vardynamicblockpropertiesBlPAM(52).value + 0.1) >= (2 * Form1.vardynamicblockpropertiesBlPAM(18).value) Then
                                    Корректировка_новая_геометрия.TextBox7.Enabled = False
                                    v2popup2 = ""
                                    If Корректировка_новая_геометрия.ComboBox4.Items.Count = 3 Then
                                        Корректировка_новая_геометрия.ComboBox4.Items.RemoveAt(2)
                                    End If
                                    Корректировка_новая_геометрия.TextBox2.Enabled = False
                                    v1popup2 = ""

                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        ' Column 27's name is mapped back to an index so the write-back below
                        ' stores the same name again. An unrecognised name leaves v1popup4 at its
                        ' default 0.
                        Try
                            If masBLOCK2023(qwer, 27) = "Прямоугольник" Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                v1popup4 = 0
                            End If
                            If masBLOCK2023(qwer, 27) = "Круг" Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                v1popup4 = 1
                            End If
                            If masBLOCK2023(qwer, 27) = "Треугольник" Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = True
                                v1popup4 = 2
                            End If
                            v1popup5 = masBLOCK2023(qwer, 29) 'a
                        Catch ex As Exception

                        End Try

                        Try
                            ' When D and B are both "0", v2popup is -1 and column 28 keeps its
                            ' name. Otherwise column 28's name is mapped to 0 or 1 and b is copied
                            ' from column 30.
                            If v1popup = "0" And v1popup2 = "0" Then
                                Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                Корректировка_новая_геометрия.TextBox7.Enabled = False
                                v2popup = -1
                                Корректировка_новая_геометрия.TextBox6B.Text = ""
                                v2popup2 = ""

                            Else
                                If v1popup4 = 2 Then
                                    Корректировка_новая_геометрия.ComboBox6.Enabled = True
                                Else
                                    Корректировка_новая_геометрия.ComboBox6.Enabled = False
                                End If
                                Корректировка_новая_геометрия.TextBox7.Enabled = True

                                If masBLOCK2023(qwer, 28) = "Прямоугольник" Then
                                    v2popup = 0
                                End If
                                If masBLOCK2023(qwer, 28) = "Круг" Then
                                    v2popup = 1
                                End If
                                v2popup2 = masBLOCK2023(qwer, 30) 'b
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If

                ' Every block's derived values are written back to its row, so after this method
                ' masBLOCK2023 holds the scaled and zeroed form. That is the form the koffBL 50
                ' path reads.
                masBLOCK2023(qwer, 38) = v1popup 'D
                masBLOCK2023(qwer, 39) = v1popup2 'B
                masBLOCK2023(qwer, 31) = v1popup3 'H

                ' Only indexes 0, 1 and 2 change column 27. An index of -1, meaning nothing
                ' selected or no property matched, keeps the stored name.
                If v1popup4 = 0 Then
                    masBLOCK2023(qwer, 27) = "Прямоугольник"
                End If
                If v1popup4 = 1 Then
                    masBLOCK2023(qwer, 27) = "Круг"
                End If
                If v1popup4 = 2 Then
                    masBLOCK2023(qwer, 27) = "Треугольник"
                End If
                masBLOCK2023(qwer, 29) = v1popup5 'A

                ' Column 28 has only two shape names, so an index of 2 or -1 leaves it unchanged.
                If v2popup = 0 Then
                    masBLOCK2023(qwer, 28) = "Прямоугольник"
                End If
                If v2popup = 1 Then
                    masBLOCK2023(qwer, 28) = "Круг"
                End If
                masBLOCK2023(qwer, 30) = v2popup2 'b
                ' From block 2 on, each dialog field is compared with this block's value and a
                ' field that differs becomes *РАЗНЫЕ*. The guard on each field stops a marked
                ' field from being compared again, so each combo box gets the marker item at most
                ' once per click. Example: D values 500, 500 and 600 keep 500 at block 2 and
                ' switch to *РАЗНЫЕ* at block 3.
                If qwer <> 1 Then
                    Try
                        If Корректировка_новая_геометрия.TextBox1.Text <> "*РАЗНЫЕ*" Then
                            If Корректировка_новая_геометрия.TextBox1.Text <> v1popup Then Корректировка_новая_геометрия.TextBox1.Text = "*РАЗНЫЕ*"
                        End If
                        If Корректировка_новая_геометрия.TextBox2.Text <> "*РАЗНЫЕ*" Then
                            If Корректировка_новая_геометрия.TextBox2.Text <> v1popup2 Then Корректировка_новая_геометрия.TextBox2.Text = "*РАЗНЫЕ*"
                        End If
                        If Корректировка_новая_геометрия.TextBox3.Text <> "*РАЗНЫЕ*" Then
                            If Корректировка_новая_геометрия.TextBox3.Text <> v1popup3 Then Корректировка_новая_геометрия.TextBox3.Text = "*РАЗНЫЕ*"
                        End If
                        If Корректировка_новая_геометрия.ComboBox4.Text <> "*РАЗНЫЕ*" Then
                            ' Combo boxes are compared by SelectedIndex, not by text. A mismatch
                            ' adds *РАЗНЫЕ* as an extra item and shows it through Text.
                            If Корректировка_новая_геометрия.ComboBox4.SelectedIndex <> v1popup4 Then Корректировка_новая_геометрия.ComboBox4.Items.Add("*РАЗНЫЕ*") : Корректировка_новая_геометрия.ComboBox4.Text = "*РАЗНЫЕ*"
                        End If
                        If Корректировка_новая_геометрия.TextBox5.Text <> "*РАЗНЫЕ*" Then
                            If Корректировка_новая_геометрия.TextBox5.Text <> v1popup5 Then Корректировка_новая_геометрия.TextBox5.Text = "*РАЗНЫЕ*"
                        End If

                        If Корректировка_новая_геометрия.ComboBox6.Text <> "*РАЗНЫЕ*" Then
                            If Корректировка_новая_геометрия.ComboBox6.SelectedIndex <> v2popup Then Корректировка_новая_геометрия.ComboBox6.Items.Add("*РАЗНЫЕ*") : Корректировка_новая_геометрия.ComboBox6.Text = "*РАЗНЫЕ*"
                        End If
                        If Корректировка_новая_геометрия.TextBox7.Text <> "*РАЗНЫЕ*" Then
                            If Корректировка_новая_геометрия.TextBox7.Text <> v2popup2 Then Корректировка_новая_геометрия.TextBox7.Text = "*РАЗНЫЕ*"
                        End If

                    Catch ex As Exception

                    End Try
                End If
            Next qwer
            ' A combo box showing *РАЗНЫЕ* is enabled whatever Enabled state the blocks' checks
            ' left it in.
            If Корректировка_новая_геометрия.ComboBox4.Text = "*РАЗНЫЕ*" Then Корректировка_новая_геометрия.ComboBox4.Enabled = True
            If Корректировка_новая_геометрия.ComboBox6.Text = "*РАЗНЫЕ*" Then Корректировка_новая_геометрия.ComboBox6.Enabled = True

            ' Looks up the reference row: column 11 must equal ComboBox3V.Text and column 1 must
            ' equal ComboBox4V.Text on this form, and only the first matching row is used. The
            ' reference values go into the dialog's B-suffixed fields, which are compared with its
            ' own fields below. With no matching row those fields keep what they held.
            Try
                For it = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                    If Первоначальная_База.DataGridView3.Item(11, it).Value = ComboBox3V.Text Then
                        If Первоначальная_База.DataGridView3.Item(1, it).Value = ComboBox4V.Text Then


                            Try
                                ' Column 15 must split on * into exactly two parts; the first part
                                ' is shown followed by " шт.". Any other value, including an empty
                                ' cell, shows Отсутствует!. Example: a cell 4*12 shows 4 шт.
                                If Первоначальная_База.DataGridView3.Item(15, it).Value <> "" Then
                                    Dim qwer As String() = Первоначальная_База.DataGridView3.Item(15, it).Value.Split("*")
                                    If qwer.Length = 2 Then
                                        Корректировка_новая_геометрия.TextBox8B.Text = qwer(0) & " шт."
                                    Else
                                        Корректировка_новая_геометрия.TextBox8B.Text = "Отсутствует!"
                                    End If
                                Else
                                    Корректировка_новая_геометрия.TextBox8B.Text = "Отсутствует!"
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ' Column 8 is a ^-separated list of values, and column 4 a
                                ' ^-separated list of prefixes in the same order. When there are
                                ' several values, the one used is the first whose prefix starts
                                ' masBLOCK2023(1, 7), block 1's column 7; with no matching prefix
                                ' index 0 is used. Example: column 4 A^B, column 8 300^400 and
                                ' block 1's column 7 B-12 select 400.
                                Dim qwe As String() = Первоначальная_База.DataGridView3.Item(8, it).Value.ToString.Split("^")
                                ' Column 5 selects how the reference values are laid out: "1" or
                                ' any number above 3 here, then "2" and "3" below. Or evaluates
                                ' both sides, so the > 3 comparison always converts the cell to a
                                ' number. A cell that cannot be converted throws, and the empty
                                ' Catch then skips the rest of the reference fill.
                                If Первоначальная_База.DataGridView3.Item(5, it).Value = "1" Or Первоначальная_База.DataGridView3.Item(5, it).Value > 3 Then
                                    ' Column 18 holds a code and a value written as code*value. An
                                    ' empty cell sets TextBox1B and TextBox2B to 0 and leaves
                                    ' TextBox3B as it was.
                                    If Первоначальная_База.DataGridView3.Item(18, it).Value = "" Then
                                        Корректировка_новая_геометрия.TextBox1B.Text = "0"
                                        Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                    Else
                                        Dim qwer As String() = Первоначальная_База.DataGridView3.Item(18, it).Value.Split("*")
                                        ' With two parts, the code decides which fields get the
                                        ' value. Example: 2*450 puts 450 in TextBox3B and zeros
                                        ' the other two, while 0*450 puts it in TextBox1B.
                                        If qwer.Length = 2 Then
                                            If qwer(0) = "0" Then
                                                Корректировка_новая_геометрия.TextBox1B.Text = qwer(1)
                                                Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                                Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                            End If
                                            ' Code 1 fills the same fields as code 0 and also
                                            ' renames Label1. Codes 4 and 5 set Label1 to the L
                                            ' label instead, which the step after the row search
                                            ' reacts to.
                                            If qwer(0) = "1" Then
                                                Корректировка_новая_геометрия.TextBox1B.Text = qwer(1)
                                                Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                                Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                                Корректировка_новая_геометрия.Label1.Text = "1. Консоль освещения, мм"
                                            End If
                                            If qwer(0) = "2" Then
                                                Корректировка_новая_геометрия.TextBox1B.Text = "0"
                                                Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                                Корректировка_новая_геометрия.TextBox3B.Text = qwer(1)
                                            End If
                                            ' Code 4 takes TextBox1B from column 8, the
                                            ' prefix-matched entry when there are several, and
                                            ' puts the code's value into TextBox3B.
                                            If qwer(0) = "4" Then
                                                If qwe.Length = 1 Then
                                                    Корректировка_новая_геометрия.TextBox1B.Text = qwe(0)
                                                Else
                                                    Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                                    Dim v2 As Integer = 0
                                                    For i As Integer = 0 To v1.Length - 1

                                                        If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                            v2 = i
                                                            Exit For
                                                        End If
                                                    Next
                                                    Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                                End If
                                                Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                                Корректировка_новая_геометрия.Label1.Text = "1. L между стойками, мм"
                                                Корректировка_новая_геометрия.TextBox3B.Text = qwer(1)
                                            End If
                                            ' Code 5 puts the same column 8 entry into both
                                            ' TextBox1B and TextBox2B. v2 stays 0 when column 8
                                            ' has one entry, so qwe(0) is used then.
                                            If qwer(0) = "5" Then
                                                Dim v2 As Integer = 0
                                                If qwe.Length = 1 Then

                                                Else
                                                    Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                                    For i As Integer = 0 To v1.Length - 1
                                                        If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                            v2 = i
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                                Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                                Корректировка_новая_геометрия.TextBox2B.Text = qwe(v2)
                                                Корректировка_новая_геометрия.TextBox3B.Text = qwer(1)
                                                Корректировка_новая_геометрия.Label1.Text = "1. L между стойками, мм"
                                            End If
                                        Else
                                            ' Without exactly two parts only code 3 is handled,
                                            ' for example a cell holding just 3. It fills
                                            ' TextBox1B from the first column 8 entry without any
                                            ' prefix match and zeros the other two.
                                            If qwer(0) = "3" Then
                                                Корректировка_новая_геометрия.TextBox1B.Text = qwe(0)
                                                Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                                Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                            End If
                                        End If
                                    End If
                                End If
                                ' Layout "2": with column 18 empty, TextBox1B gets the column 8
                                ' entry (prefix-matched when there are several) and the other two
                                ' fields get 0.
                                If Первоначальная_База.DataGridView3.Item(5, it).Value = "2" Then
                                    If Первоначальная_База.DataGridView3.Item(18, it).Value = "" Then
                                        If qwe.Length = 1 Then
                                            Корректировка_новая_геометрия.TextBox1B.Text = qwe(0)
                                            Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                            Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                        Else
                                            Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                            Dim v2 As Integer = 0
                                            For i As Integer = 0 To v1.Length - 1

                                                If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                    v2 = i
                                                    Exit For
                                                End If
                                            Next
                                            Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                            Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                            Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                        End If
                                    Else

                                        ' Codes 4, 8 and 9 are handled when column 18 has two
                                        ' parts, and codes 3 and 10 when it does not.
                                        Dim qwer As String() = Первоначальная_База.DataGridView3.Item(18, it).Value.Split("*")
                                        If qwer.Length = 2 Then
                                            If qwer(0) = "4" Then
                                                If qwe.Length = 1 Then
                                                    Корректировка_новая_геометрия.TextBox1B.Text = qwe(0)
                                                    Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                                Else
                                                    Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                                    Dim v2 As Integer = 0
                                                    For i As Integer = 0 To v1.Length - 1

                                                        If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                            v2 = i
                                                            Exit For
                                                        End If
                                                    Next
                                                    Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                                    Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                                End If
                                                Корректировка_новая_геометрия.TextBox3B.Text = qwer(1)
                                                Корректировка_новая_геометрия.Label1.Text = "1. L между стойками, мм"
                                            End If
                                            ' Code 8 puts the code's value into TextBox2B rather
                                            ' than TextBox3B. Code 9 copies the column 8 entry
                                            ' into both TextBox1B and TextBox2B and leaves Label1
                                            ' unchanged.
                                            If qwer(0) = "8" Then
                                                Dim v2 As Integer = 0
                                                If qwe.Length = 1 Then

                                                Else
                                                    Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                                    For i As Integer = 0 To v1.Length - 1
                                                        If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                            v2 = i
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                                Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                                Корректировка_новая_геометрия.TextBox2B.Text = qwer(1)
                                                Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                                Корректировка_новая_геометрия.Label1.Text = "1. L между стойками, мм"
                                            End If
                                            If qwer(0) = "9" Then
                                                Dim v2 As Integer = 0
                                                If qwe.Length = 1 Then

                                                Else
                                                    Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                                    For i As Integer = 0 To v1.Length - 1
                                                        If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                            v2 = i
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                                Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                                Корректировка_новая_геометрия.TextBox2B.Text = qwe(v2)
                                                Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                            End If
                                        Else
                                            ' Codes 3 and 10 fill only TextBox1B and zero the
                                            ' rest; code 10 also sets the L label, which empties
                                            ' the b fields after the row search.
                                            If qwer(0) = "3" Then
                                                If qwe.Length = 1 Then
                                                    Корректировка_новая_геометрия.TextBox1B.Text = qwe(0)
                                                    Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                                    Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                                Else
                                                    Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                                    Dim v2 As Integer = 0
                                                    For i As Integer = 0 To v1.Length - 1

                                                        If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                            v2 = i
                                                            Exit For
                                                        End If
                                                    Next
                                                    Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                                    Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                                    Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                                End If
                                            End If
                                            If qwer(0) = "10" Then
                                                If qwe.Length = 1 Then
                                                    Корректировка_новая_геометрия.TextBox1B.Text = qwe(0)
                                                    Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                                    Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                                    Корректировка_новая_геометрия.Label1.Text = "1. L между стойками, мм"
                                                Else
                                                    Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                                    Dim v2 As Integer = 0
                                                    For i As Integer = 0 To v1.Length - 1

                                                        If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                            v2 = i
                                                            Exit For
                                                        End If
                                                    Next
                                                    Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                                    Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                                    Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                                    Корректировка_новая_геометрия.Label1.Text = "1. L между стойками, мм"
                                                End If
                                            End If

                                        End If
                                    End If
                                End If
                                ' Layout "3": a column 8 entry may itself hold two sizes written
                                ' as first*second. The second part goes to TextBox1B and the first
                                ' to TextBox2B.
                                If Первоначальная_База.DataGridView3.Item(5, it).Value = "3" Then
                                    If Первоначальная_База.DataGridView3.Item(18, it).Value = "" Then
                                        Dim v2 As Integer = 0
                                        If qwe.Length = 1 Then

                                        Else
                                            Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                            For i As Integer = 0 To v1.Length - 1
                                                If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                    v2 = i
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        ' Example: an entry 400*600 gives TextBox1B 600 and
                                        ' TextBox2B 400, while an entry 500 fills both with 500.
                                        If qwe(v2).Contains("*") = False Then
                                            Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                            Корректировка_новая_геометрия.TextBox2B.Text = qwe(v2)
                                            Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                        Else
                                            Dim qwer() As String = qwe(v2).Split("*")
                                            Корректировка_новая_геометрия.TextBox1B.Text = qwer(1)
                                            Корректировка_новая_геометрия.TextBox2B.Text = qwer(0)
                                            Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                        End If
                                    Else

                                        ' With two parts, codes 5, 7, 8 and 9 are handled; without
                                        ' two parts only code 6.
                                        Dim qwer As String() = Первоначальная_База.DataGridView3.Item(18, it).Value.Split("*")
                                        If qwer.Length = 2 Then
                                            ' Code 5 here zeros TextBox2B, unlike code 5 in layout
                                            ' "1", which copied the column 8 entry into it.
                                            If qwer(0) = "5" Then
                                                Dim v2 As Integer = 0
                                                If qwe.Length = 1 Then

                                                Else
                                                    Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                                    For i As Integer = 0 To v1.Length - 1

                                                        If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                            v2 = i
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                                Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                                Корректировка_новая_геометрия.TextBox2B.Text = "0"
                                                Корректировка_новая_геометрия.TextBox3B.Text = qwer(1)
                                                Корректировка_новая_геометрия.Label1.Text = "1. L между стойками, мм"
                                            End If
                                            If qwer(0) = "8" Then
                                                Dim v2 As Integer = 0
                                                If qwe.Length = 1 Then

                                                Else
                                                    Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                                    For i As Integer = 0 To v1.Length - 1
                                                        If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                            v2 = i
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                                Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                                Корректировка_новая_геометрия.TextBox2B.Text = qwer(1)
                                                Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                                Корректировка_новая_геометрия.Label1.Text = "1. L между стойками, мм"
                                            End If
                                            If qwer(0) = "9" Then
                                                Dim v2 As Integer = 0
                                                If qwe.Length = 1 Then

                                                Else
                                                    Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                                    For i As Integer = 0 To v1.Length - 1
                                                        If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                            v2 = i
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                                Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                                Корректировка_новая_геометрия.TextBox2B.Text = qwe(v2)
                                                Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                            End If

                                            ' Code 7 splits the column 8 entry on * in the same
                                            ' way as the empty-cell case and zeros TextBox3B,
                                            ' ignoring the code's value.
                                            If qwer(0) = "7" Then
                                                Dim v2 As Integer = 0
                                                If qwe.Length = 1 Then

                                                Else
                                                    Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                                    For i As Integer = 0 To v1.Length - 1
                                                        If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                            v2 = i
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                                If qwe(v2).Contains("*") = False Then
                                                    Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                                    Корректировка_новая_геометрия.TextBox2B.Text = qwe(v2)
                                                Else
                                                    Dim qwer2() As String = qwe(v2).Split("*")
                                                    Корректировка_новая_геометрия.TextBox1B.Text = qwer2(1)
                                                    Корректировка_новая_геометрия.TextBox2B.Text = qwer2(0)
                                                End If
                                                Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                            End If
                                        Else
                                            ' Without two parts only code 6 is handled, with the
                                            ' same * split of the column 8 entry and TextBox3B set
                                            ' to 0.
                                            If qwer(0) = "6" Then
                                                Dim v2 As Integer = 0
                                                If qwe.Length = 1 Then

                                                Else
                                                    Dim v1 As String() = Первоначальная_База.DataGridView3.Item(4, it).Value.ToString.Split("^")
                                                    For i As Integer = 0 To v1.Length - 1
                                                        If masBLOCK2023(1, 7).StartsWith(v1(i)) = True Then
                                                            v2 = i
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                                If qwe(v2).Contains("*") = False Then
                                                    Корректировка_новая_геометрия.TextBox1B.Text = qwe(v2)
                                                    Корректировка_новая_геометрия.TextBox2B.Text = qwe(v2)
                                                Else
                                                    Dim qwer2() As String = qwe(v2).Split("*")
                                                    Корректировка_новая_геометрия.TextBox1B.Text = qwer2(1)
                                                    Корректировка_новая_геометрия.TextBox2B.Text = qwer2(0)
                                                End If
                                                Корректировка_новая_геометрия.TextBox3B.Text = "0"
                                            End If
                                        End If
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            ' Column 19 describes the reference shapes. An empty cell or 0 means
                            ' Квадратная with size 1, and any other value without * means Круглая
                            ' with size 1. TextBox6B and TextBox7B are filled only when TextBox1B
                            ' or TextBox2B is non-zero; otherwise they keep their earlier text.
                            Try
                                If Первоначальная_База.DataGridView3.Item(19, it).Value = "" Then
                                    Корректировка_новая_геометрия.TextBox4B.Text = "Квадратная"
                                    Корректировка_новая_геометрия.TextBox5B.Text = "1"
                                    If Корректировка_новая_геометрия.TextBox1B.Text <> "0" Or Корректировка_новая_геометрия.TextBox2B.Text <> "0" Then
                                        Корректировка_новая_геометрия.TextBox6B.Text = "Квадратный"
                                        Корректировка_новая_геометрия.TextBox7B.Text = "1"
                                    End If
                                Else
                                    If Первоначальная_База.DataGridView3.Item(19, it).Value.ToString.Contains("*") = False Then
                                        If Первоначальная_База.DataGridView3.Item(19, it).Value = "0" Then
                                            Корректировка_новая_геометрия.TextBox4B.Text = "Квадратная"
                                            Корректировка_новая_геометрия.TextBox5B.Text = "1"
                                            If Корректировка_новая_геометрия.TextBox1B.Text <> "0" Or Корректировка_новая_геометрия.TextBox2B.Text <> "0" Then
                                                Корректировка_новая_геометрия.TextBox6B.Text = "Квадратный"
                                                Корректировка_новая_геометрия.TextBox7B.Text = "1"
                                            End If
                                        Else
                                            Корректировка_новая_геометрия.TextBox4B.Text = "Круглая"
                                            Корректировка_новая_геометрия.TextBox5B.Text = "1"
                                            If Корректировка_новая_геометрия.TextBox1B.Text <> "0" Or Корректировка_новая_геометрия.TextBox2B.Text <> "0" Then
                                                Корректировка_новая_геометрия.TextBox6B.Text = "Круглый"
                                                Корректировка_новая_геометрия.TextBox7B.Text = "1"
                                            End If
                                        End If
                                    Else
                                        ' With *, the cell is shape*size or shape*size*shape*size,
                                        ' and each size is divided by 1000. Example: 2*300*1*200
                                        ' gives Треугольная with 0.3 in TextBox5B and Круглый with
                                        ' 0.2 in TextBox7B, formatted in the current culture.
                                        Dim qwer As String() = Первоначальная_База.DataGridView3.Item(19, it).Value.ToString.Split("*")
                                        If qwer.Length = 2 Then
                                            If qwer(0) = "0" Then
                                                Корректировка_новая_геометрия.TextBox4B.Text = "Квадратная"
                                                Корректировка_новая_геометрия.TextBox5B.Text = qwer(1) / 1000
                                                If Корректировка_новая_геометрия.TextBox1B.Text <> "0" Or Корректировка_новая_геометрия.TextBox2B.Text <> "0" Then
                                                    Корректировка_новая_геометрия.TextBox6B.Text = "Квадратный"
                                                    Корректировка_новая_геометрия.TextBox7B.Text = qwer(1) / 1000
                                                End If
                                            End If
                                            If qwer(0) = "1" Then
                                                Корректировка_новая_геометрия.TextBox4B.Text = "Круглая"
                                                Корректировка_новая_геометрия.TextBox5B.Text = qwer(1) / 1000
                                                If Корректировка_новая_геометрия.TextBox1B.Text <> "0" Or Корректировка_новая_геометрия.TextBox2B.Text <> "0" Then
                                                    Корректировка_новая_геометрия.TextBox6B.Text = "Круглый"
                                                    Корректировка_новая_геометрия.TextBox7B.Text = qwer(1) / 1000
                                                End If
                                            End If
                                        End If
                                        ' In the two-part form the one size serves both shapes. In
                                        ' the four-part form the first pair sets TextBox4B and
                                        ' TextBox5B, and only that pair knows shape code 2.
                                        If qwer.Length = 4 Then
                                            If qwer(0) = "0" Then
                                                Корректировка_новая_геометрия.TextBox4B.Text = "Квадратная"
                                                Корректировка_новая_геометрия.TextBox5B.Text = qwer(1) / 1000
                                            End If
                                            If qwer(0) = "1" Then
                                                Корректировка_новая_геометрия.TextBox4B.Text = "Круглая"
                                                Корректировка_новая_геометрия.TextBox5B.Text = qwer(1) / 1000
                                            End If
                                            If qwer(0) = "2" Then
                                                Корректировка_новая_геометрия.TextBox4B.Text = "Треугольная"
                                                Корректировка_новая_геометрия.TextBox5B.Text = qwer(1) / 1000
                                            End If
                                            ' The second pair sets TextBox6B and TextBox7B. It
                                            ' knows only codes 0 and 1, and it is used only when
                                            ' TextBox1B or TextBox2B is non-zero.
                                            If qwer(2) = "0" Then
                                                If Корректировка_новая_геометрия.TextBox1B.Text <> "0" Or Корректировка_новая_геометрия.TextBox2B.Text <> "0" Then
                                                    Корректировка_новая_геометрия.TextBox6B.Text = "Квадратный"
                                                    Корректировка_новая_геометрия.TextBox7B.Text = qwer(3) / 1000
                                                End If
                                            End If
                                            If qwer(2) = "1" Then
                                                If Корректировка_новая_геометрия.TextBox1B.Text <> "0" Or Корректировка_новая_геометрия.TextBox2B.Text <> "0" Then
                                                    Корректировка_новая_геометрия.TextBox6B.Text = "Круглый"
                                                    Корректировка_новая_геометрия.TextBox7B.Text = qwer(3) / 1000
                                                End If
                                            End If
                                        End If

                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            ' Exit For stops at the first matching row, so later rows with the
                            ' same keys are ignored.
                            Exit For
                        End If
                    End If
                Next it
                ' Label1 is not reset in this method, so its text may come from a code handled
                ' above or from before this method ran. When it shows the L label, the b fields
                ' are emptied on both the dialog and the reference side and disabled, and
                ' TextBox2B is emptied.
                If Корректировка_новая_геометрия.Label1.Text = "1. L между стойками, мм" Then

                    Корректировка_новая_геометрия.ComboBox6.Text = Nothing
                    Корректировка_новая_геометрия.TextBox6B.Text = ""
                    Корректировка_новая_геометрия.TextBox7.Text = ""
                    Корректировка_новая_геометрия.TextBox7B.Text = ""

                    Корректировка_новая_геометрия.ComboBox6.Enabled = False
                    Корректировка_новая_геометрия.TextBox6B.Enabled = False
                    Корректировка_новая_геометрия.TextBox7.Enabled = False
                    Корректировка_новая_геометрия.TextBox7B.Enabled = False

                    Корректировка_новая_геометрия.TextBox2B.Text = ""

                End If
                ' With both reference sizes at 0 there is no reference b, so TextBox7B is emptied.
                If Корректировка_новая_геометрия.TextBox1B.Text = "0" And Корректировка_новая_геометрия.TextBox2B.Text = "0" Then
                    Корректировка_новая_геометрия.TextBox7B.Text = ""
                End If
            Catch ex As Exception

            End Try

            ' PictureBox1 and Button1 are hidden first and shown if any field differs from its
            ' reference. The comparison is by exact text, so *РАЗНЫЕ* always differs and 0,3
            ' differs from 0.3.
            Try
                Корректировка_новая_геометрия.PictureBox1.Visible = False
                Корректировка_новая_геометрия.Button1.Visible = False
                If Корректировка_новая_геометрия.TextBox1.Text <> Корректировка_новая_геометрия.TextBox1B.Text Then
                    Корректировка_новая_геометрия.PictureBox1.Visible = True
                    Корректировка_новая_геометрия.Button1.Visible = True
                End If
                If Корректировка_новая_геометрия.TextBox2.Text <> Корректировка_новая_геометрия.TextBox2B.Text Then
                    Корректировка_новая_геометрия.PictureBox1.Visible = True
                    Корректировка_новая_геометрия.Button1.Visible = True
                End If
                If Корректировка_новая_геометрия.TextBox3.Text <> Корректировка_новая_геометрия.TextBox3B.Text Then
                    Корректировка_новая_геометрия.PictureBox1.Visible = True
                    Корректировка_новая_геометрия.Button1.Visible = True
                End If
                ' The shape fields compare ComboBox text with the reference names Квадратная,
                ' Круглая, Треугольная, Квадратный or Круглый, so only identical spelling counts
                ' as a match.
                If Корректировка_новая_геометрия.ComboBox4.Text <> Корректировка_новая_геометрия.TextBox4B.Text Then
                    Корректировка_новая_геометрия.PictureBox1.Visible = True
                    Корректировка_новая_геометрия.Button1.Visible = True
                End If
                If Корректировка_новая_геометрия.TextBox5.Text <> Корректировка_новая_геометрия.TextBox5B.Text Then
                    Корректировка_новая_геометрия.PictureBox1.Visible = True
                    Корректировка_новая_геометрия.Button1.Visible = True
                End If
                If Корректировка_новая_геометрия.ComboBox6.Text <> Корректировка_новая_геометрия.TextBox6B.Text Then
                    Корректировка_новая_геометрия.PictureBox1.Visible = True
                    Корректировка_новая_геометрия.Button1.Visible = True
                End If
                If Корректировка_новая_геометрия.TextBox7.Text <> Корректировка_новая_геометрия.TextBox7B.Text Then
                    Корректировка_новая_геометрия.PictureBox1.Visible = True
                    Корректировка_новая_геометрия.Button1.Visible = True
                End If
            Catch ex As Exception

            End Try

            Корректировка_новая_геометрия.Mozhno = 0
            Корректировка_новая_геометрия.ShowDialog(Me)
        Catch ex As Exception
            Корректировка_новая_геометрия.Mozhno = 0
            ' Only errors raised outside the inner Try blocks arrive here, such as a failed number
            ' conversion in the threshold tests or a missing index in masBLOCK2023 or in the
            ' property set.
            MsgBox(ex.Message)

        End Try
    End Sub


End Class
