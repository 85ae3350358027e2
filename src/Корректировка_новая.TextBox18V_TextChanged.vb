' Handles edits to the TextBox18V/TextBox19V pair on this form. It combines the entered value, the
' ComboBox16V selection and the ComboBox17V phase choice into stored text for one block or for
' many. When Form1.kolBLOK is 1 it updates the current Form1.BlockPAM only; otherwise it walks
' blocks 1 to Kolvl, loading each block from masBLOCK2023 columns 51 and 52 into Form1's shared
' BlockPAM and varAttributesBlPAM before writing. In both paths Form1.koffBL picks the mode: 5
' writes block attributes and table columns, while 50 writes table columns and then calls
' SOHRAN2023. Column 14 holds "value (phase tag);ComboBox16V text", column 15 holds TextBox19V
' text, and column 40 holds a "*"-separated record whose first three fields mirror the phase,
' column 14 and column 15.
Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both text boxes share this handler, so a change to either one re-validates the pair together
    ''' and rewrites the same targets.
    ''' </summary>
    Private Sub TextBox18V_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox18V.TextChanged, TextBox19V.TextChanged
        ' Any non-zero koff suppresses the whole handler, so text changes made while it is set
        ' write nothing.
        If koff = 0 Then
            Try
                ' Form1.CSIFRA runs before the text is read, so every check below sees
                ' TextBox18V's text as it stands after that call; TextBox19V is not passed to it.
                Form1.CSIFRA(TextBox18V)

                'm/ПАМ
                If Form1.kolBLOK = 1 Then
                    'm/ ПАМ 0,4кВ
                    If Form1.koffBL = 5 Then
                        ' Everything in the 0.4 kV branch, including the final BlockPAM.Update,
                        ' sits inside this Try, so any error that escapes the inner handlers skips
                        ' the update without notice.
                        Try
                            Dim flag21 As Integer = 0
                            ' flag21 becomes 1 in four cases: empty, "0" or "0," text in either
                            ' box, text that cannot convert to Double, or an empty combo box. Any
                            ' of these sends the block down the reset path below.
                            Try
                                ' The text "0," is rejected along with "0", so input such as "0,5"
                                ' is accepted only once a digit follows the comma.
                                If TextBox18V.Text = "" Or TextBox19V.Text = "" Or TextBox18V.Text = "0" Or TextBox19V.Text = "0" Or TextBox18V.Text = "0," Or TextBox19V.Text = "0," Then
                                    flag21 = 1
                                End If
                                ' Assigning the text to a Double forces a numeric conversion, so
                                ' non-numeric text such as "abc" throws and the Catch turns that
                                ' into flag21 = 1. ss5 is reused for TextBox19V only to run the
                                ' same check, and its value is never read.
                                Dim ss5 As Double = TextBox18V.Text
                                ss5 = TextBox19V.Text
                                ' In VB, comparing a String with Nothing by = is true for both
                                ' Nothing and "", so an unselected combo box also fails
                                ' validation.
                                If ComboBox16V.Text = Nothing Or ComboBox17V.Text = Nothing Then
                                    flag21 = 1
                                End If
                            Catch ex As Exception
                                flag21 = 1
                            End Try
                            ' Invalid input shows PictureBox7V and hides PictureBox8V. It also
                            ' zeroes attributes DISTANCE and 12 and columns 14 and 15, so the
                            ' block keeps no partial value.
                            If flag21 = 1 Then
                                PictureBox8V.Visible = False
                                PictureBox7V.Visible = True
                                Form1.varAttributesBlPAM(DISTANCE).TextString = "0"
                                Form1.varAttributesBlPAM(12).TextString = "0"
                                masBLOCK2023(Form1.kolBLOK, 14) = "0"
                                masBLOCK2023(Form1.kolBLOK, 15) = "0"

                                Try
                                    ' The column 40 record is rebuilt only when it is present and
                                    ' not "0". Fields 0 to 2 are replaced and any further fields
                                    ' are kept in order. With "1ф*5 (1ф.№1);A*7*x", ComboBox16V
                                    ' "B" and a 3-phase choice, the result is "3ф*0;B*0*x". A
                                    ' record with fewer than three fields makes mas12(2) throw;
                                    ' the empty Catch swallows this and nothing is written.
                                    Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                    If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                        Dim ddee = ""
                                        Dim mas12() = Form1.svoistva(12).Split("*")

                                        mas12(1) = "0" + ";" + ComboBox16V.Text
                                        mas12(2) = Form1.varAttributesBlPAM(12).TextString
                                        If ComboBox17V.Text = "3-фазное" Then
                                            mas12(0) = "3ф"
                                        Else
                                            mas12(0) = "1ф"
                                        End If

                                        ' The loop joins the fields back with "*" between them and
                                        ' none after the last, which gives the same result as
                                        ' String.Join("*", mas12).
                                        For it3 = 0 To mas12.Length - 1
                                            If it3 = mas12.Length - 1 Then
                                                ddee = ddee + mas12(it3)
                                            Else
                                                ddee = ddee + mas12(it3) + "*"
                                            End If
                                        Next

                                        If ddee = "" Then
                                            ddee = "0"
                                        End If
                                        ' The rebuilt record goes both to attribute 8 on the block
                                        ' and back to column 40, keeping the two copies equal in
                                        ' this path.
                                        Form1.varAttributesBlPAM(8).TextString = ddee
                                        masBLOCK2023(Form1.kolBLOK, 40) = ddee
                                    End If
                                Catch ex As Exception
                                End Try
                            Else
                                ' For valid input, the phase option picks a tag that is appended
                                ' to TextBox18V's text, followed by ";" and ComboBox16V's text.
                                ' For "25", "1-фазное (фаза №2)" and "AB" this gives "25
                                ' (1ф.№2);AB". If ComboBox17V holds none of the four listed
                                ' options, svoistva(33) keeps whatever it held before.
                                PictureBox8V.Visible = True
                                PictureBox7V.Visible = False
                                If ComboBox17V.Text = "1-фазное (фаза №1)" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (1ф.№1)" + ";" + ComboBox16V.Text
                                End If
                                If ComboBox17V.Text = "1-фазное (фаза №2)" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (1ф.№2)" + ";" + ComboBox16V.Text
                                End If
                                If ComboBox17V.Text = "1-фазное (фаза №3)" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (1ф.№3)" + ";" + ComboBox16V.Text
                                End If
                                If ComboBox17V.Text = "3-фазное" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (3ф.)" + ";" + ComboBox16V.Text
                                End If
                                Form1.svoistva(34) = TextBox19V.Text

                                ' svoistva(33) and svoistva(34) are Form1's shared slots. They are
                                ' copied into attributes DISTANCE and 12 and into table columns 14
                                ' and 15, so the block and the table carry the same text.
                                Form1.varAttributesBlPAM(DISTANCE).TextString = Form1.svoistva(33)
                                Form1.varAttributesBlPAM(12).TextString = Form1.svoistva(34)

                                masBLOCK2023(Form1.kolBLOK, 14) = Form1.svoistva(33)
                                masBLOCK2023(Form1.kolBLOK, 15) = Form1.svoistva(34)

                                Try
                                    ' Here the record is read from attribute 8 on the block rather
                                    ' than from column 40, and the result is written only to
                                    ' attribute 8. For example, "1ф*x*y*z" with a 3-phase choice,
                                    ' "25", "AB" and TextBox19V "40" becomes "3ф*25
                                    ' (3ф.);AB*40*z".
                                    Form1.svoistva(12) = Form1.varAttributesBlPAM(8).TextString
                                    If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                        Dim ddee = ""
                                        Dim mas12 = Form1.svoistva(12).ToString.Split("*")

                                        mas12(1) = Form1.svoistva(33)
                                        mas12(2) = Form1.svoistva(34)
                                        ' Any phase option other than "3-фазное" stores "1ф" in
                                        ' field 0, so the phase number survives only in the tag
                                        ' inside field 1.
                                        If ComboBox17V.Text = "3-фазное" Then
                                            mas12(0) = "3ф"
                                        Else
                                            mas12(0) = "1ф"
                                        End If

                                        For it3 = 0 To mas12.Length - 1
                                            If it3 = mas12.Length - 1 Then
                                                ddee = ddee + mas12(it3)
                                            Else
                                                ddee = ddee + mas12(it3) + "*"
                                            End If
                                        Next

                                        If ddee = "" Then
                                            ddee = "0"
                                        End If
                                        Form1.varAttributesBlPAM(8).TextString = ddee
                                    End If
                                Catch ex As Exception
                                End Try


                            End If
                            ' Update runs after either the valid or the invalid path, once the
                            ' attribute text has been changed.
                            Form1.BlockPAM.Update()

                        Catch ex As Exception
                        End Try
                    End If

                    'm/ ПАМ 10кВ
                    If Form1.koffBL = 50 Then
                        ' The 10 kV branch validates exactly like the 0.4 kV one but never writes
                        ' block attributes. It changes only masBLOCK2023 columns 14, 15 and 40 and
                        ' then hands the block to SOHRAN2023.
                        Try
                            Dim flag21 As Integer = 0
                            Try
                                If TextBox18V.Text = "" Or TextBox19V.Text = "" Or TextBox18V.Text = "0" Or TextBox19V.Text = "0" Or TextBox18V.Text = "0," Or TextBox19V.Text = "0," Then
                                    flag21 = 1
                                End If
                                Dim ss5 As Double = TextBox18V.Text
                                ss5 = TextBox19V.Text
                                If ComboBox16V.Text = Nothing Or ComboBox17V.Text = Nothing Then
                                    flag21 = 1
                                End If
                            Catch ex As Exception
                                flag21 = 1
                            End Try
                            If flag21 = 1 Then
                                PictureBox8V.Visible = False
                                PictureBox7V.Visible = True

                                ' Attribute 12 is not reset on this path, so field 2 of the
                                ' rebuilt record takes the block's current attribute 12 text
                                ' rather than "0".
                                masBLOCK2023(Form1.kolBLOK, 14) = "0"
                                masBLOCK2023(Form1.kolBLOK, 15) = "0"

                                Try
                                    Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                    If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                        Dim ddee = ""
                                        Dim mas12() = Form1.svoistva(12).Split("*")

                                        mas12(1) = "0" + ";" + ComboBox16V.Text
                                        mas12(2) = Form1.varAttributesBlPAM(12).TextString
                                        If ComboBox17V.Text = "3-фазное" Then
                                            mas12(0) = "3ф"
                                        Else
                                            mas12(0) = "1ф"
                                        End If

                                        For it3 = 0 To mas12.Length - 1
                                            If it3 = mas12.Length - 1 Then
                                                ddee = ddee + mas12(it3)
                                            Else
                                                ddee = ddee + mas12(it3) + "*"
                                            End If
                                        Next

                                        If ddee = "" Then
                                            ddee = "0"
                                        End If

                                        ' In the 10 kV path, column 40 is the only copy of the
                                        ' record that is updated.
                                        masBLOCK2023(Form1.kolBLOK, 40) = ddee
                                    End If
                                Catch ex As Exception
                                End Try
                            Else
                                PictureBox8V.Visible = True
                                PictureBox7V.Visible = False
                                If ComboBox17V.Text = "1-фазное (фаза №1)" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (1ф.№1)" + ";" + ComboBox16V.Text
                                End If
                                If ComboBox17V.Text = "1-фазное (фаза №2)" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (1ф.№2)" + ";" + ComboBox16V.Text
                                End If
                                If ComboBox17V.Text = "1-фазное (фаза №3)" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (1ф.№3)" + ";" + ComboBox16V.Text
                                End If
                                If ComboBox17V.Text = "3-фазное" Then
                                    Form1.svoistva(33) = TextBox18V.Text + " (3ф.)" + ";" + ComboBox16V.Text
                                End If
                                Form1.svoistva(34) = TextBox19V.Text

                                ' Valid 10 kV input stores the tagged value and TextBox19V's text
                                ' in columns 14 and 15. The record below is then read from column
                                ' 40 and written back there, not to attribute 8.
                                masBLOCK2023(Form1.kolBLOK, 14) = Form1.svoistva(33)
                                masBLOCK2023(Form1.kolBLOK, 15) = Form1.svoistva(34)

                                Try
                                    Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                    If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                        Dim ddee = ""
                                        Dim mas12 = Form1.svoistva(12).ToString.Split("*")

                                        mas12(1) = Form1.svoistva(33)
                                        mas12(2) = Form1.svoistva(34)
                                        If ComboBox17V.Text = "3-фазное" Then
                                            mas12(0) = "3ф"
                                        Else
                                            mas12(0) = "1ф"
                                        End If

                                        For it3 = 0 To mas12.Length - 1
                                            If it3 = mas12.Length - 1 Then
                                                ddee = ddee + mas12(it3)
                                            Else
                                                ddee = ddee + mas12(it3) + "*"
                                            End If
                                        Next

                                        If ddee = "" Then
                                            ddee = "0"
                                        End If

                                        masBLOCK2023(Form1.kolBLOK, 40) = ddee
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                            ' SOHRAN2023 receives the block and its index after the columns are
                            ' updated, on both the valid and the invalid path. An exception inside
                            ' it skips the Update below.
                            SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)

                            Form1.BlockPAM.Update()

                        Catch ex As Exception
                        End Try

                    End If

                Else
                    'устанавливаем ПАМ (и условия проверки)
                    Dim flag21 As Integer = 0
                    ' In the multi-block case, "***" in TextBox18V is accepted without conversion,
                    ' while any other text must convert to Double or flag21 blocks the whole run.
                    ' TextBox19V is not converted here; it is checked per block later.
                    Try
                        If TextBox18V.Text <> "***" Then
                            Dim ss4 As Double = TextBox18V.Text
                        End If
                    Catch ex As Exception
                        flag21 = 1
                    End Try

                    ' The batch run starts only when both boxes hold something other than "", "0"
                    ' or "0," and TextBox18V parsed as a number or held "***". Otherwise no block is touched.
                    If TextBox18V.Text <> "" And TextBox19V.Text <> "" And TextBox18V.Text <> "0" And TextBox19V.Text <> "0" And TextBox18V.Text <> "0," And TextBox19V.Text <> "0," And flag21 = 0 Then

                        ' The bar counts one step per block from 0 to Kolvl and is hidden and
                        ' reset once the loop ends.
                        ProgressBar1.Visible = True
                        ProgressBar1.Minimum = 0
                        ProgressBar1.Maximum = Kolvl
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1
                        ' Each pass points Form1.kolBLOK at the block being processed, so every
                        ' masBLOCK2023(Form1.kolBLOK, ...) below addresses that block's row.
                        For vr2 = 1 To Kolvl
                            Form1.kolBLOK = vr2
                            ' znach14, znach51, znach18 and znach21 hold this block's ComboBox16V
                            ' text, phase option, value and TextBox19V value. Each comes from the
                            ' form unless the form holds "*РАЗНЫЕ*" (combo boxes) or "***" (text
                            ' boxes). In that case it is read from the block's own columns 14 and
                            ' 15. flag22 marks a block whose needed value is missing or invalid.
                            Dim flag22 As Integer = 0
                            Dim znach14 = ""
                            Dim znach51 = ""
                            Dim znach18 = ""
                            Dim znach21 = ""
                            Try
                                ' Column 14 is split on ";" into the tagged value and the
                                ' ComboBox16V text. If the column is Nothing, Split throws even
                                ' when no stored value is needed, and the Catch flags the block. A
                                ' missing ";" makes split22(1) throw whenever it is read.
                                Dim split22() As String = masBLOCK2023(Form1.kolBLOK, 14).Split(";")
                                If ComboBox16V.Text <> "*РАЗНЫЕ*" Then
                                    znach14 = ComboBox16V.Text
                                Else
                                    If masBLOCK2023(Form1.kolBLOK, 14) = "" Or masBLOCK2023(Form1.kolBLOK, 14) = "0" Then
                                        flag22 = 1
                                    Else
                                        znach14 = split22(1)
                                    End If
                                End If
                                If ComboBox17V.Text <> "*РАЗНЫЕ*" Then
                                    znach51 = ComboBox17V.Text
                                Else
                                    If masBLOCK2023(Form1.kolBLOK, 14) = "" Or masBLOCK2023(Form1.kolBLOK, 14) = "0" Then
                                        flag22 = 1
                                    Else

                                        ' A stored value with no phase tag is treated as 3-phase.
                                        ' For example, "12;AB" becomes "12 (3ф.)" here, which then
                                        ' yields "3-фазное" below. An empty first part stays
                                        ' untagged and leaves znach51 empty.
                                        If split22(0) <> "" Then
                                            If split22(0).Contains("(1ф.№1)") = False And split22(0).Contains("(1ф.№2)") = False And split22(0).Contains("(1ф.№3)") = False And split22(0).Contains("(3ф.)") = False Then
                                                split22(0) = split22(0) + " (3ф.)"
                                            End If
                                        End If

                                        ' These checks run in order and each can overwrite the one
                                        ' before, so if several tags appear, the last match wins,
                                        ' with "(3ф.)" checked last.
                                        If split22(0).Contains("(1ф.№1)") = True Then
                                            znach51 = "1-фазное (фаза №1)"
                                        End If
                                        If split22(0).Contains("(1ф.№2)") = True Then
                                            znach51 = "1-фазное (фаза №2)"
                                        End If
                                        If split22(0).Contains("(1ф.№3)") = True Then
                                            znach51 = "1-фазное (фаза №3)"
                                        End If
                                        If split22(0).Contains("(3ф.)") = True Then
                                            znach51 = "3-фазное"
                                        End If
                                    End If
                                End If
                                ' "***" in TextBox18V keeps each block's stored value by stripping
                                ' the phase tag from split22(0); for example, "12 (1ф.№2);AB"
                                ' gives znach18 = "12". A tag added above for an untagged value is
                                ' removed again here.
                                If TextBox18V.Text <> "***" Then
                                    If TextBox18V.Text = "" Or TextBox18V.Text = "0" Or TextBox18V.Text = "0," Then
                                        flag22 = 1
                                    End If
                                    ' This conversion only forces an exception for non-numeric
                                    ' text; the Catch then sets flag22.
                                    Dim ss5 As Double = TextBox18V.Text
                                    znach18 = TextBox18V.Text
                                Else
                                    If masBLOCK2023(Form1.kolBLOK, 14) = "" Or masBLOCK2023(Form1.kolBLOK, 14) = "0" Then
                                        flag22 = 1
                                    Else
                                        znach18 = split22(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                    End If
                                End If
                                ' "***" in TextBox19V keeps column 15 as stored. Otherwise the
                                ' typed text must be non-empty, not "0" or "0,", and numeric.
                                If TextBox19V.Text <> "***" Then
                                    If TextBox19V.Text = "" Or TextBox19V.Text = "0" Or TextBox19V.Text = "0," Then
                                        flag22 = 1
                                    End If
                                    Dim ss6 As Double = TextBox19V.Text
                                    znach21 = TextBox19V.Text
                                Else
                                    If masBLOCK2023(Form1.kolBLOK, 15) = "" Or masBLOCK2023(Form1.kolBLOK, 15) = "0" Then
                                        flag22 = 1
                                    Else
                                        znach21 = masBLOCK2023(Form1.kolBLOK, 15)
                                    End If
                                End If

                                If ComboBox16V.Text = Nothing Or ComboBox17V.Text = Nothing Then
                                    flag22 = 1
                                End If
                            Catch ex As Exception
                                flag22 = 1
                            End Try

                            Try
                                ' The step is taken before the block is loaded, so the bar still
                                ' advances when that block's processing throws.
                                ProgressBar1.PerformStep()

                                ' Column 51 holds the block object. Loading it into Form1.BlockPAM
                                ' makes the writes and the Update below act on this block.
                                Form1.BlockPAM = masBLOCK2023(Form1.kolBLOK, 51)
                                If Form1.koffBL = 5 Then
                                    ' Attributes from column 52 are loaded only in the 0.4 kV
                                    ' mode; the 10 kV path below works on table columns alone.
                                    Form1.varAttributesBlPAM = masBLOCK2023(Form1.kolBLOK, 52)

                                    Try

                                        ' The invalid path zeroes columns 14 and 15 and attributes
                                        ' DISTANCE and 12. It then rebuilds the column 40 record
                                        ' with field 1 set to "0;" plus znach14 and field 2 set to
                                        ' znach21. znach21 may still be empty if the failure
                                        ' happened before it was set.
                                        If flag22 = 1 Then
                                            PictureBox8V.Visible = False
                                            PictureBox7V.Visible = True
                                            masBLOCK2023(Form1.kolBLOK, 14) = "0"
                                            masBLOCK2023(Form1.kolBLOK, 15) = "0"
                                            Form1.varAttributesBlPAM(DISTANCE).TextString = "0"
                                            Form1.varAttributesBlPAM(12).TextString = "0"


                                            Try
                                                Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                                If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                    Dim ddee = ""
                                                    Dim mas12() = Form1.svoistva(12).Split("*")
                                                    mas12(1) = "0" + ";" + znach14
                                                    mas12(2) = znach21
                                                    If znach51 = "3-фазное" Then
                                                        mas12(0) = "3ф"
                                                    Else
                                                        mas12(0) = "1ф"
                                                    End If

                                                    For it3 = 0 To mas12.Length - 1
                                                        If it3 = mas12.Length - 1 Then
                                                            ddee = ddee + mas12(it3)
                                                        Else
                                                            ddee = ddee + mas12(it3) + "*"
                                                        End If
                                                    Next

                                                    If ddee = "" Then
                                                        ddee = "0"
                                                    End If
                                                    Form1.varAttributesBlPAM(8).TextString = ddee
                                                    masBLOCK2023(Form1.kolBLOK, 40) = ddee
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            ' The picture boxes are set per block, so after the
                                            ' run they show the state of the last block processed.
                                            PictureBox8V.Visible = True
                                            PictureBox7V.Visible = False
                                            ' The tagging matches the single-block path but uses
                                            ' the per-block values. With znach18 "12", znach51
                                            ' "1-фазное (фаза №2)" and znach14 "AB", column 14
                                            ' becomes "12 (1ф.№2);AB". An empty or unrecognised
                                            ' znach51 leaves column 14 unchanged, while column 15
                                            ' is still overwritten.
                                            If znach51 = "1-фазное (фаза №1)" Then
                                                masBLOCK2023(Form1.kolBLOK, 14) = znach18 + " (1ф.№1)" + ";" + znach14
                                            End If
                                            If znach51 = "1-фазное (фаза №2)" Then
                                                masBLOCK2023(Form1.kolBLOK, 14) = znach18 + " (1ф.№2)" + ";" + znach14
                                            End If
                                            If znach51 = "1-фазное (фаза №3)" Then
                                                masBLOCK2023(Form1.kolBLOK, 14) = znach18 + " (1ф.№3)" + ";" + znach14
                                            End If
                                            If znach51 = "3-фазное" Then
                                                masBLOCK2023(Form1.kolBLOK, 14) = znach18 + " (3ф.)" + ";" + znach14
                                            End If
                                            masBLOCK2023(Form1.kolBLOK, 15) = znach21

                                            Form1.varAttributesBlPAM(DISTANCE).TextString = masBLOCK2023(Form1.kolBLOK, 14)
                                            Form1.varAttributesBlPAM(12).TextString = masBLOCK2023(Form1.kolBLOK, 15)


                                            ' Unlike the single-block 0.4 kV path, the record here
                                            ' is read from column 40 and written to both column 40
                                            ' and attribute 8.
                                            Try
                                                Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                                If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                    Dim ddee = ""
                                                    Dim mas12 = Form1.svoistva(12).ToString.Split("*")

                                                    mas12(1) = masBLOCK2023(Form1.kolBLOK, 14)
                                                    mas12(2) = masBLOCK2023(Form1.kolBLOK, 15)
                                                    If znach51 = "3-фазное" Then
                                                        mas12(0) = "3ф"
                                                    Else
                                                        mas12(0) = "1ф"
                                                    End If

                                                    For it3 = 0 To mas12.Length - 1
                                                        If it3 = mas12.Length - 1 Then
                                                            ddee = ddee + mas12(it3)
                                                        Else
                                                            ddee = ddee + mas12(it3) + "*"
                                                        End If
                                                    Next

                                                    If ddee = "" Then
                                                        ddee = "0"
                                                    End If
                                                    Form1.varAttributesBlPAM(8).TextString = ddee
                                                    masBLOCK2023(Form1.kolBLOK, 40) = ddee
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        Form1.BlockPAM.Update()

                                    Catch ex As Exception
                                    End Try
                                End If
                                ' The 10 kV mode uses the same per-block values but writes only
                                ' columns 14, 15 and 40, followed by SOHRAN2023 for this block.
                                If Form1.koffBL = 50 Then
                                    Try
                                        If flag22 = 1 Then
                                            PictureBox8V.Visible = False
                                            PictureBox7V.Visible = True
                                            masBLOCK2023(Form1.kolBLOK, 14) = "0"
                                            masBLOCK2023(Form1.kolBLOK, 15) = "0"
                                            Try
                                                Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                                If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                    Dim ddee = ""
                                                    Dim mas12() = Form1.svoistva(12).Split("*")

                                                    mas12(1) = "0" + ";" + znach14
                                                    mas12(2) = znach21
                                                    If znach51 = "3-фазное" Then
                                                        mas12(0) = "3ф"
                                                    Else
                                                        mas12(0) = "1ф"
                                                    End If

                                                    For it3 = 0 To mas12.Length - 1
                                                        If it3 = mas12.Length - 1 Then
                                                            ddee = ddee + mas12(it3)
                                                        Else
                                                            ddee = ddee + mas12(it3) + "*"
                                                        End If
                                                    Next

                                                    If ddee = "" Then
                                                        ddee = "0"
                                                    End If

                                                    masBLOCK2023(Form1.kolBLOK, 40) = ddee
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        Else
                                            PictureBox8V.Visible = True
                                            PictureBox7V.Visible = False
                                            If znach51 = "1-фазное (фаза №1)" Then
                                                masBLOCK2023(Form1.kolBLOK, 14) = znach18 + " (1ф.№1)" + ";" + znach14
                                            End If
                                            If znach51 = "1-фазное (фаза №2)" Then
                                                masBLOCK2023(Form1.kolBLOK, 14) = znach18 + " (1ф.№2)" + ";" + znach14
                                            End If
                                            If znach51 = "1-фазное (фаза №3)" Then
                                                masBLOCK2023(Form1.kolBLOK, 14) = znach18 + " (1ф.№3)" + ";" + znach14
                                            End If
                                            If znach51 = "3-фазное" Then
                                                masBLOCK2023(Form1.kolBLOK, 14) = znach18 + " (3ф.)" + ";" + znach14
                                            End If
                                            masBLOCK2023(Form1.kolBLOK, 15) = znach21

                                            Try
                                                Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                                If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                    Dim ddee = ""
                                                    Dim mas12 = Form1.svoistva(12).ToString.Split("*")

                                                    mas12(1) = masBLOCK2023(Form1.kolBLOK, 14)
                                                    mas12(2) = masBLOCK2023(Form1.kolBLOK, 15)
                                                    If znach51 = "3-фазное" Then
                                                        mas12(0) = "3ф"
                                                    Else
                                                        mas12(0) = "1ф"
                                                    End If

                                                    For it3 = 0 To mas12.Length - 1
                                                        If it3 = mas12.Length - 1 Then
                                                            ddee = ddee + mas12(it3)
                                                        Else
                                                            ddee = ddee + mas12(it3) + "*"
                                                        End If
                                                    Next

                                                    If ddee = "" Then
                                                        ddee = "0"
                                                    End If
                                                    masBLOCK2023(Form1.kolBLOK, 40) = ddee
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        End If
                                        ' SOHRAN2023 runs for every block reached in this mode,
                                        ' including blocks whose columns were just reset to "0".
                                        SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                                    Catch ex As Exception
                                    End Try
                                End If

                            Catch ex As Exception
                            End Try

                            ' The next pass reassigns kolBLOK at the top of the loop, so this
                            ' value only survives after the last block. Leaving it at 2 rather
                            ' than 1 keeps later edits on the multi-block branch.
                            Form1.kolBLOK = 2 ' позиция блока со значением
                            ' This Update runs for every block in both modes. If loading column 51
                            ' failed, it acts on whichever block BlockPAM held before.
                            Form1.BlockPAM.Update()

                        Next vr2
                        ProgressBar1.Visible = False
                        ProgressBar1.Value = 0
                    End If
                End If
            Catch ex As Exception
                ' Only errors that escape the inner handlers, such as those from CSIFRA or the
                ' progress bar, reach here. The bar is hidden and reset so it does not stay
                ' visible after an interrupted run.
                ProgressBar1.Visible = False
                ProgressBar1.Value = 0
            End Try
        End If
    End Sub


End Class
