Imports System.Data.SqlServerCe
Imports System.CodeDom
Imports System.Security.Cryptography.X509Certificates
Partial Public Class Корректировка_новая
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Most Catch blocks in this handler are empty, so an exception skips only the rest of its own
    ''' Try and processing continues with the next step. For example, a failure while rebuilding
    ''' column 40 still lets column 16 be rewritten, because the two sit in separate Try blocks.
    ''' </summary>
    Private Sub ComboBox16V_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox16V.SelectedIndexChanged
        ' The whole handler runs only while koff is 0; with any other value the selection change
        ' is ignored and nothing in masBLOCK2023, the attributes or the controls is touched.
        If koff = 0 Then
            Try
                ' sohranH becomes 1 as soon as any processed block ends up with a column 40 or
                ' column 16 string that differs from what it held before. It is read only once, at
                ' the end, to decide whether to show the balloon tip.
                Dim sohranH As Integer = 0
                Dim k As Integer
                'Запись размеров в блоке
                If Form1.kolBLOK = 1 Then
                    ' kolBLOK = 1 selects single-block mode. The koffBL 5 and koffBL 50 blocks
                    ' below are near copies: 5 also writes Form1.varAttributesBlPAM and calls only
                    ' Update, while 50 touches only masBLOCK2023 and calls SOHRAN2023 before
                    ' Update. A change made to one path is not seen by the other.
                    If Form1.koffBL = 5 Then
                        Try
                            ' kk = 1 marks the typed sizes or combo choices as unusable. It sends
                            ' the block down the path that resets columns 14 and 15 to "0" instead
                            ' of writing new sizes.
                            Dim kk As Integer = 0
                            Try
                                ' Empty, "0" and "0," (a zero typed with a comma decimal
                                ' separator) all count as missing. Example: TextBox18V holding
                                ' "0," sets kk to 1 even though that text would parse as a number.
                                If TextBox18V.Text = "" Or TextBox19V.Text = "" Or TextBox18V.Text = "0" Or TextBox19V.Text = "0" Or TextBox18V.Text = "0," Or TextBox19V.Text = "0," Then kk = 1
                                ' Assigning the text to a Double serves only as a parse check:
                                ' non-numeric text such as "12a" throws, and the Catch below turns
                                ' that into kk = 1. The value stored in mmm is never read.
                                Dim mmm As Double = TextBox18V.Text
                                mmm = TextBox19V.Text
                                ' In VB, comparing a String to Nothing with = is also true for an
                                ' empty string, so a combo with blank text counts as a missing
                                ' choice here.
                                If ComboBox16V.Text = Nothing Or ComboBox17V.Text = Nothing Then kk = 1
                            Catch ex As Exception
                                ' Any conversion failure in the checks above lands here, so a
                                ' non-numeric size is handled exactly like an empty one.
                                kk = 1
                            End Try

                            ' Invalid input: PictureBox8V is hidden and PictureBox7V is shown, and
                            ' the two size fields are reset to "0" both on the block's attributes
                            ' and in masBLOCK2023.
                            If kk = 1 Then
                                PictureBox8V.Visible = False
                                PictureBox7V.Visible = True
                                ' Attribute DISTANCE carries the column 14 value and attribute 12
                                ' the column 15 value, so the block's attributes stay in step with
                                ' masBLOCK2023 in the koffBL 5 path.
                                Form1.varAttributesBlPAM(DISTANCE).TextString = "0"
                                Form1.varAttributesBlPAM(12).TextString = "0"
                                masBLOCK2023(Form1.kolBLOK, 14) = "0"
                                masBLOCK2023(Form1.kolBLOK, 15) = "0"
                                Try
                                    ' svoistva(12) is used as a scratch copy of column 40, the
                                    ' block's '*'-separated specification string. It is empty or
                                    ' "0" when the block has no specification, and in that case
                                    ' column 40 is left alone.
                                    Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                    ' Finds the first grid row whose column 11 equals ComboBox3V
                                    ' and whose column 1 equals ComboBox4V. Only that row's column
                                    ' 12 is used, and Exit For stops the search after it. If no
                                    ' row matches, neither column 40 nor column 16 is rewritten,
                                    ' even though the sizes above were already reset.
                                    For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3V.Text Then
                                            If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox4V.Text Then

                                                Try
                                                    If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                        ' Column 40 is split on '*'. Parts 0 to 2 are
                                                        ' reused, and part 3 is replaced by the grid's phase
                                                        ' value. A string with fewer than three parts throws
                                                        ' on svZ(2), and the empty Catch then leaves column
                                                        ' 40 as it was.
                                                        Dim svZ As String() = Form1.svoistva(12).Split("*")
                                                        ' In the invalid case, part 1 becomes "0;" plus the
                                                        ' ComboBox16V text, and part 2 takes column 15,
                                                        ' which was just set to "0".
                                                        svZ(1) = "0;" & ComboBox16V.Text
                                                        svZ(2) = masBLOCK2023(Form1.kolBLOK, 15)
                                                        ' Grid column 12 holds '^'-separated values. Index 2
                                                        ' is taken for "3-фазное" and index 1 for any other
                                                        ' phase text; index 0 is never used here. Example:
                                                        ' "a^b^c" yields "c" for a 3-phase choice and "b"
                                                        ' otherwise. A value with fewer parts throws and
                                                        ' skips the column 40 update.
                                                        Dim svZ1 As String() = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                        Dim zsvZ As String = ""
                                                        If ComboBox17V.Text = "3-фазное" Then
                                                            zsvZ = svZ1(2)
                                                        Else
                                                            zsvZ = svZ1(1)
                                                        End If
                                                        Dim fasestr As String = ""
                                                        ' In single-block mode, predpr comes from the first
                                                        ' cell of this form's DataGridView1. Batch mode
                                                        ' takes it from each block's column 4 instead.
                                                        Dim predpr As String = DataGridView1(0, 0).Value
                                                        ' Column 37 is a ';'-separated list indexed by
                                                        ' ComboBox16V.SelectedIndex, so the combo's items
                                                        ' must line up with that list. A SelectedIndex of
                                                        ' -1, or one past the end of the list, throws and
                                                        ' skips the column 40 update.
                                                        Dim otvo As String() = masBLOCK2023(Form1.kolBLOK, 37).Split(";")
                                                        ' Only one leading space is removed, which covers
                                                        ' lists stored as "a; b; c". Example: " b" becomes
                                                        ' "b".
                                                        If otvo(ComboBox16V.SelectedIndex).StartsWith(" ") Then
                                                            otvo(ComboBox16V.SelectedIndex) = otvo(ComboBox16V.SelectedIndex).Remove(0, 1)
                                                        End If
                                                        fasestr = otvo(ComboBox16V.SelectedIndex)
                                                        ' Keeps the first ';'-part of part 1 and replaces
                                                        ' whatever followed it with the current ComboBox16V
                                                        ' text. In this invalid path, part 1 was already set
                                                        ' to "0;" plus the text, so the result is unchanged.
                                                        Dim otvoS As String() = svZ(1).Split(";")
                                                        svZ(1) = otvoS(0) & ";" & ComboBox16V.Text

                                                        Dim vesD As String = ""
                                                        ' The rebuilt string always has exactly four
                                                        ' '*'-parts, so any fifth or later part of the old
                                                        ' column 40 is dropped.
                                                        vesD = svZ(0) & "*" & svZ(1) & "*" & svZ(2) & "*" & zsvZ
                                                        ' SPECotv receives the new specification string, the
                                                        ' column 37 entry chosen by the combo, and predpr.
                                                        ' The comparison and the stores that follow use vesD
                                                        ' as it stands after this call.
                                                        SPECotv(vesD, fasestr, predpr)

                                                        ' Comparing before the assignment is what lets
                                                        ' sohranH report a real change. Storing an identical
                                                        ' string leaves the flag as it was.
                                                        If masBLOCK2023(Form1.kolBLOK, 40) <> vesD Then
                                                            sohranH = 1
                                                        End If
                                                        masBLOCK2023(Form1.kolBLOK, 40) = vesD
                                                        ' Attribute 8 mirrors column 40 on the block. The
                                                        ' koffBL 50 path writes no such mirror.
                                                        Form1.varAttributesBlPAM(8).TextString = vesD

                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    ' Column 16 holds '^'-separated entries, and each
                                                    ' entry is a '*'-separated list whose first field
                                                    ' has the form "something;count". Only the text
                                                    ' after ';' in each entry's first field is replaced
                                                    ' by the ComboBox16V text; every other field is
                                                    ' copied back unchanged.
                                                    Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                    If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                        Dim zsvZ1 As String = ""
                                                        Dim svDo As String() = Form1.svoistva(15).Split("^")
                                                        For j As Integer = 0 To svDo.Length - 1
                                                            Dim svZ1 As String() = svDo(j).Split("*")
                                                            Dim otvoS As String() = svZ1(0).Split(";")
                                                            ' A first field without ';' gains one here. Example:
                                                            ' "A" becomes "A;3" when the combo reads "3". If the
                                                            ' field had more than one ';', everything after the
                                                            ' first part is dropped.
                                                            svZ1(0) = otvoS(0) & ";" & ComboBox16V.Text

                                                            Dim vvoo As String = ""
                                                            ' Rejoins the fields with '*' between them and none
                                                            ' after the last, which reverses the Split above.
                                                            For jj As Integer = 0 To svZ1.Length - 1
                                                                If jj = svZ1.Length - 1 Then

                                                                    vvoo = vvoo & svZ1(jj)
                                                                Else
                                                                    vvoo = vvoo & svZ1(jj) & "*"
                                                                End If

                                                            Next
                                                            ' zsvZ1 starts empty, so the first entry is taken as
                                                            ' is and every later one is prefixed by '^'.
                                                            ' Example: "A;2*x^B;5*y*z" with the combo on "3"
                                                            ' becomes "A;3*x^B;3*y*z".
                                                            If zsvZ1 = "" Then
                                                                zsvZ1 = vvoo
                                                            Else
                                                                zsvZ1 = zsvZ1 & "^" & vvoo
                                                            End If
                                                        Next

                                                        ' A change in column 16 alone is enough to set
                                                        ' sohranH, whatever happened to column 40.
                                                        If masBLOCK2023(Form1.kolBLOK, 16) <> zsvZ1 Then
                                                            sohranH = 1
                                                        End If
                                                        masBLOCK2023(Form1.kolBLOK, 16) = zsvZ1
                                                        ' Attribute 9 mirrors column 16 for the koffBL 5
                                                        ' path.
                                                        Form1.varAttributesBlPAM(9).TextString = zsvZ1

                                                    End If

                                                Catch ex As Exception

                                                End Try


                                                ' Exit For keeps only the first matching grid row;
                                                ' later rows with the same two keys are ignored.
                                                Exit For
                                            End If
                                        End If
                                    Next


                                Catch ex As Exception

                                End Try
                            Else
                                ' Valid input: the picture pair is switched the other way, and the
                                ' new sizes are written before the specification strings are
                                ' rebuilt.
                                PictureBox8V.Visible = True
                                PictureBox7V.Visible = False
                                ' Column 14 has the format TextBox18V text, phase tag, ';',
                                ' ComboBox16V text. Example: "120", "1-фазное (фаза №2)" and "3"
                                ' give "120 (1ф.№2);3". If ComboBox17V matches none of the four
                                ' texts, svoistva(33) keeps whatever it held before, and that
                                ' older value is stored.
                                If ComboBox17V.Text = "1-фазное (фаза №1)" Then Form1.svoistva(33) = TextBox18V.Text & " (1ф.№1)" & ";" & ComboBox16V.Text

                                If ComboBox17V.Text = "1-фазное (фаза №2)" Then Form1.svoistva(33) = TextBox18V.Text & " (1ф.№2)" & ";" & ComboBox16V.Text

                                If ComboBox17V.Text = "1-фазное (фаза №3)" Then Form1.svoistva(33) = TextBox18V.Text & " (1ф.№3)" & ";" & ComboBox16V.Text
                                If ComboBox17V.Text = "3-фазное" Then Form1.svoistva(33) = TextBox18V.Text & " (3ф.)" & ";" & ComboBox16V.Text
                                ' TextBox19V is stored as typed in column 15 and attribute 12,
                                ' with no tag or count appended.
                                Form1.svoistva(34) = TextBox19V.Text
                                masBLOCK2023(Form1.kolBLOK, 14) = Form1.svoistva(33)
                                masBLOCK2023(Form1.kolBLOK, 15) = Form1.svoistva(34)
                                Form1.varAttributesBlPAM(DISTANCE).TextString = Form1.svoistva(33)
                                Form1.varAttributesBlPAM(12).TextString = Form1.svoistva(34)
                                Try
                                    ' Same grid lookup as in the invalid path, keyed on ComboBox3V
                                    ' and ComboBox4V, and again only the first matching row is
                                    ' used.
                                    Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                    For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3V.Text Then
                                            If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox4V.Text Then
                                                Try
                                                    If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                        ' Unlike the invalid path, parts 1 and 2 are not
                                                        ' reset here. Part 2 keeps its old value, and only
                                                        ' the text after ';' in part 1 and the grid-derived
                                                        ' tail change.
                                                        Dim svZ As String() = Form1.svoistva(12).Split("*")
                                                        Dim svZ1 As String() = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                        Dim zsvZ As String = ""
                                                        If ComboBox17V.Text = "3-фазное" Then
                                                            zsvZ = svZ1(2)
                                                        Else
                                                            zsvZ = svZ1(1)
                                                        End If
                                                        Dim fasestr As String = ""
                                                        Dim predpr As String = DataGridView1(0, 0).Value
                                                        Dim otvo As String() = masBLOCK2023(Form1.kolBLOK, 37).Split(";")
                                                        ' The space trimming and index rule are the same as
                                                        ' in the invalid path; a combo position with no
                                                        ' matching column 37 entry throws and leaves column
                                                        ' 40 unchanged.
                                                        If otvo(ComboBox16V.SelectedIndex).StartsWith(" ") Then
                                                            otvo(ComboBox16V.SelectedIndex) = otvo(ComboBox16V.SelectedIndex).Remove(0, 1)
                                                        End If
                                                        fasestr = otvo(ComboBox16V.SelectedIndex)
                                                        Dim otvoS As String() = svZ(1).Split(";")
                                                        svZ(1) = otvoS(0) & ";" & ComboBox16V.Text

                                                        Dim vesD As String = ""
                                                        ' Example: column 40 "P*5;2*40*old", ComboBox16V
                                                        ' "3", ComboBox17V "3-фазное" and grid value "a^b^c"
                                                        ' produce "P*5;3*40*c".
                                                        vesD = svZ(0) & "*" & svZ(1) & "*" & svZ(2) & "*" & zsvZ
                                                        SPECotv(vesD, fasestr, predpr)

                                                        ' sohranH is set only when the rebuilt string
                                                        ' differs from the stored one. Re-selecting the same
                                                        ' combo item with unchanged grid data therefore
                                                        ' raises no notice.
                                                        If masBLOCK2023(Form1.kolBLOK, 40) <> vesD Then
                                                            sohranH = 1
                                                        End If
                                                        masBLOCK2023(Form1.kolBLOK, 40) = vesD
                                                        Form1.varAttributesBlPAM(8).TextString = vesD

                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                ' Column 16 is rewritten even when the column 40 Try
                                                ' above failed, because it runs in its own Try.
                                                Try
                                                    Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                    If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                        Dim zsvZ1 As String = ""
                                                        Dim svDo As String() = Form1.svoistva(15).Split("^")
                                                        For j As Integer = 0 To svDo.Length - 1
                                                            Dim svZ1 As String() = svDo(j).Split("*")
                                                            Dim otvoS As String() = svZ1(0).Split(";")
                                                            ' As in the invalid path, each entry keeps its first
                                                            ' ';'-part, and the count after ';' becomes the
                                                            ' ComboBox16V text.
                                                            svZ1(0) = otvoS(0) & ";" & ComboBox16V.Text

                                                            Dim vvoo As String = ""
                                                            For jj As Integer = 0 To svZ1.Length - 1
                                                                If jj = svZ1.Length - 1 Then

                                                                    vvoo = vvoo & svZ1(jj)
                                                                Else
                                                                    vvoo = vvoo & svZ1(jj) & "*"
                                                                End If

                                                            Next
                                                            If zsvZ1 = "" Then
                                                                zsvZ1 = vvoo
                                                            Else
                                                                zsvZ1 = zsvZ1 & "^" & vvoo
                                                            End If
                                                        Next

                                                        If masBLOCK2023(Form1.kolBLOK, 16) <> zsvZ1 Then
                                                            sohranH = 1
                                                        End If
                                                        ' Column 16 and attribute 9 always receive the same
                                                        ' string, so they stay identical after this path.
                                                        masBLOCK2023(Form1.kolBLOK, 16) = zsvZ1
                                                        Form1.varAttributesBlPAM(9).TextString = zsvZ1
                                                    End If

                                                Catch ex As Exception

                                                End Try


                                                Exit For
                                            End If
                                        End If
                                    Next


                                Catch ex As Exception

                                End Try
                            End If

                            ' BlockPAM.Update() runs after either path, once all attribute texts
                            ' for the block have been set. An exception before this point but
                            ' outside the inner Trys skips it.
                            Form1.BlockPAM.Update()
                        Catch ex As Exception

                        End Try
                    End If
                    ' In single-block mode, koffBL 50 repeats the koffBL 5 logic but never touches
                    ' Form1.varAttributesBlPAM. The values stay only in masBLOCK2023 until
                    ' SOHRAN2023 is called at the end of this block.
                    If Form1.koffBL = 50 Then 'GST
                        Try
                            Dim kk As Integer = 0
                            Try
                                ' Same validity test as the koffBL 5 path. Both copies have to
                                ' stay identical for the two modes to accept the same input.
                                If TextBox18V.Text = "" Or TextBox19V.Text = "" Or TextBox18V.Text = "0" Or TextBox19V.Text = "0" Or TextBox18V.Text = "0," Or TextBox19V.Text = "0," Then kk = 1
                                Dim mmm As Double = TextBox18V.Text
                                mmm = TextBox19V.Text
                                If ComboBox16V.Text = Nothing Or ComboBox17V.Text = Nothing Then kk = 1
                            Catch ex As Exception
                                kk = 1
                            End Try

                            If kk = 1 Then
                                PictureBox8V.Visible = False
                                PictureBox7V.Visible = True
                                ' Only the table columns are reset here; no attribute index is
                                ' written in this mode.
                                masBLOCK2023(Form1.kolBLOK, 14) = "0"
                                masBLOCK2023(Form1.kolBLOK, 15) = "0"
                                Try
                                    Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                    For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3V.Text Then
                                            If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox4V.Text Then
                                                Try
                                                    If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                        ' As in the koffBL 5 invalid path, part 1 is forced
                                                        ' to "0;" plus the combo text, and part 2 takes the
                                                        ' just-reset column 15.
                                                        Dim svZ As String() = Form1.svoistva(12).Split("*")
                                                        svZ(1) = "0;" & ComboBox16V.Text
                                                        svZ(2) = masBLOCK2023(Form1.kolBLOK, 15)
                                                        Dim svZ1 As String() = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                        Dim zsvZ As String = ""
                                                        If ComboBox17V.Text = "3-фазное" Then
                                                            zsvZ = svZ1(2)
                                                        Else
                                                            zsvZ = svZ1(1)
                                                        End If
                                                        Dim fasestr As String = ""
                                                        ' predpr again comes from the first cell of
                                                        ' DataGridView1, so in single-block mode both koffBL
                                                        ' paths pass the same value to SPECotv.
                                                        Dim predpr As String = DataGridView1(0, 0).Value
                                                        Dim otvo As String() = masBLOCK2023(Form1.kolBLOK, 37).Split(";")
                                                        If otvo(ComboBox16V.SelectedIndex).StartsWith(" ") Then
                                                            otvo(ComboBox16V.SelectedIndex) = otvo(ComboBox16V.SelectedIndex).Remove(0, 1)
                                                        End If
                                                        fasestr = otvo(ComboBox16V.SelectedIndex)
                                                        Dim otvoS As String() = svZ(1).Split(";")
                                                        svZ(1) = otvoS(0) & ";" & ComboBox16V.Text

                                                        Dim vesD As String = ""
                                                        vesD = svZ(0) & "*" & svZ(1) & "*" & svZ(2) & "*" & zsvZ
                                                        SPECotv(vesD, fasestr, predpr)

                                                        If masBLOCK2023(Form1.kolBLOK, 40) <> vesD Then
                                                            sohranH = 1
                                                        End If
                                                        ' The new column 40 string is stored only in
                                                        ' masBLOCK2023 in this mode; SOHRAN2023 receives the
                                                        ' block afterwards.
                                                        masBLOCK2023(Form1.kolBLOK, 40) = vesD

                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                    If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                        Dim zsvZ1 As String = ""
                                                        Dim svDo As String() = Form1.svoistva(15).Split("^")
                                                        For j As Integer = 0 To svDo.Length - 1
                                                            Dim svZ1 As String() = svDo(j).Split("*")
                                                            Dim otvoS As String() = svZ1(0).Split(";")
                                                            ' Same count replacement in each column 16 entry as
                                                            ' in the koffBL 5 path, with the same handling of
                                                            ' first fields that lack ';'.
                                                            svZ1(0) = otvoS(0) & ";" & ComboBox16V.Text

                                                            Dim vvoo As String = ""
                                                            For jj As Integer = 0 To svZ1.Length - 1
                                                                If jj = svZ1.Length - 1 Then

                                                                    vvoo = vvoo & svZ1(jj)
                                                                Else
                                                                    vvoo = vvoo & svZ1(jj) & "*"
                                                                End If

                                                            Next
                                                            If zsvZ1 = "" Then
                                                                zsvZ1 = vvoo
                                                            Else
                                                                zsvZ1 = zsvZ1 & "^" & vvoo
                                                            End If
                                                        Next

                                                        If masBLOCK2023(Form1.kolBLOK, 16) <> zsvZ1 Then
                                                            sohranH = 1
                                                        End If
                                                        ' Column 16 likewise stays only in masBLOCK2023.
                                                        masBLOCK2023(Form1.kolBLOK, 16) = zsvZ1

                                                    End If

                                                Catch ex As Exception

                                                End Try


                                                Exit For
                                            End If
                                        End If
                                    Next


                                Catch ex As Exception

                                End Try
                            Else

                                ' Valid input in koffBL 50 mode: the same column 14 and 15 formats
                                ' as in the koffBL 5 path are written, but no attributes are.
                                PictureBox8V.Visible = True
                                PictureBox7V.Visible = False
                                ' svoistva(33) and svoistva(34) again serve as staging slots for
                                ' columns 14 and 15. With an unrecognised ComboBox17V text, the
                                ' previous svoistva(33) value is what gets stored.
                                If ComboBox17V.Text = "1-фазное (фаза №1)" Then Form1.svoistva(33) = TextBox18V.Text & " (1ф.№1)" & ";" & ComboBox16V.Text

                                If ComboBox17V.Text = "1-фазное (фаза №2)" Then Form1.svoistva(33) = TextBox18V.Text & " (1ф.№2)" & ";" & ComboBox16V.Text

                                If ComboBox17V.Text = "1-фазное (фаза №3)" Then Form1.svoistva(33) = TextBox18V.Text & " (1ф.№3)" & ";" & ComboBox16V.Text
                                If ComboBox17V.Text = "3-фазное" Then Form1.svoistva(33) = TextBox18V.Text & " (3ф.)" & ";" & ComboBox16V.Text
                                Form1.svoistva(34) = TextBox19V.Text
                                masBLOCK2023(Form1.kolBLOK, 14) = Form1.svoistva(33)
                                masBLOCK2023(Form1.kolBLOK, 15) = Form1.svoistva(34)
                                Try
                                    Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                    For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                        If Первоначальная_База.DataGridView3.Item(11, i).Value = ComboBox3V.Text Then
                                            If Первоначальная_База.DataGridView3.Item(1, i).Value = ComboBox4V.Text Then
                                                Try
                                                    If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                        ' Part 2 of the stored specification is kept here,
                                                        ' exactly as in the valid koffBL 5 path.
                                                        Dim svZ As String() = Form1.svoistva(12).Split("*")
                                                        Dim svZ1 As String() = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                        Dim zsvZ As String = ""
                                                        If ComboBox17V.Text = "3-фазное" Then
                                                            zsvZ = svZ1(2)
                                                        Else
                                                            zsvZ = svZ1(1)
                                                        End If
                                                        Dim fasestr As String = ""
                                                        Dim predpr As String = DataGridView1(0, 0).Value
                                                        Dim otvo As String() = masBLOCK2023(Form1.kolBLOK, 37).Split(";")
                                                        If otvo(ComboBox16V.SelectedIndex).StartsWith(" ") Then
                                                            otvo(ComboBox16V.SelectedIndex) = otvo(ComboBox16V.SelectedIndex).Remove(0, 1)
                                                        End If
                                                        fasestr = otvo(ComboBox16V.SelectedIndex)
                                                        Dim otvoS As String() = svZ(1).Split(";")
                                                        ' Replaces only the count after ';' in part 1.
                                                        ' Example: "5;2" with the combo on "4" becomes
                                                        ' "5;4".
                                                        svZ(1) = otvoS(0) & ";" & ComboBox16V.Text

                                                        Dim vesD As String = ""
                                                        vesD = svZ(0) & "*" & svZ(1) & "*" & svZ(2) & "*" & zsvZ
                                                        SPECotv(vesD, fasestr, predpr)

                                                        If masBLOCK2023(Form1.kolBLOK, 40) <> vesD Then
                                                            ' Any change in column 40 from this block sets the
                                                            ' flag for the final notice.
                                                            sohranH = 1
                                                        End If
                                                        masBLOCK2023(Form1.kolBLOK, 40) = vesD

                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                    If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                        Dim zsvZ1 As String = ""
                                                        Dim svDo As String() = Form1.svoistva(15).Split("^")
                                                        For j As Integer = 0 To svDo.Length - 1
                                                            Dim svZ1 As String() = svDo(j).Split("*")
                                                            Dim otvoS As String() = svZ1(0).Split(";")
                                                            ' The first field of each column 16 entry gets the
                                                            ' current ComboBox16V text after its first ';'-part.
                                                            svZ1(0) = otvoS(0) & ";" & ComboBox16V.Text

                                                            Dim vvoo As String = ""
                                                            For jj As Integer = 0 To svZ1.Length - 1
                                                                If jj = svZ1.Length - 1 Then

                                                                    vvoo = vvoo & svZ1(jj)
                                                                Else
                                                                    vvoo = vvoo & svZ1(jj) & "*"
                                                                End If

                                                            Next
                                                            If zsvZ1 = "" Then
                                                                zsvZ1 = vvoo
                                                            Else
                                                                zsvZ1 = zsvZ1 & "^" & vvoo
                                                            End If
                                                        Next

                                                        If masBLOCK2023(Form1.kolBLOK, 16) <> zsvZ1 Then
                                                            sohranH = 1
                                                        End If
                                                        ' Column 16 is written back even when its text is
                                                        ' unchanged; only a difference sets sohranH.
                                                        masBLOCK2023(Form1.kolBLOK, 16) = zsvZ1
                                                    End If

                                                Catch ex As Exception

                                                End Try


                                                Exit For
                                            End If
                                        End If
                                    Next

                                Catch ex As Exception

                                End Try
                            End If
                            ' SOHRAN2023 receives the block object and its index after columns 14,
                            ' 15, 40 and 16 are settled, whichever branch ran. If SOHRAN2023
                            ' throws, the Update on the next line is skipped.
                            SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                            Form1.BlockPAM.Update()
                        Catch ex As Exception

                        End Try
                    End If
                Else
                    ' Batch mode runs only if both text boxes hold something other than empty, "0"
                    ' or "0,". "***" passes this test and later means "keep each block's stored
                    ' value". When the test fails, nothing changes and the progress bar is not
                    ' shown.
                    If TextBox18V.Text <> "" And TextBox19V.Text <> "" And TextBox18V.Text <> "0" And TextBox19V.Text <> "0" And TextBox18V.Text <> "0," And TextBox19V.Text <> "0," Then
                        ProgressBar1.Visible = True
                        ProgressBar1.Minimum = 0
                        ' Kolvl is the number of blocks processed; the bar advances one step per
                        ' block. With Kolvl 0, the loop body never runs, but the placeholder
                        ' removal below still happens.
                        ProgressBar1.Maximum = Kolvl
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1
                        For k = 1 To Kolvl
                            ' Form1.kolBLOK is shared state. Setting it to k makes every
                            ' masBLOCK2023(Form1.kolBLOK, …) access below, and any code that reads
                            ' Form1.kolBLOK during this iteration, refer to block k.
                            Form1.kolBLOK = k

                            ' net plays the role kk plays in single-block mode: 1 sends block k
                            ' down the path that zeroes its sizes. strSv, f1, f2 and strSv2
                            ' collect this block's count, phase text, bare length and column 15
                            ' value.
                            Dim net As Integer = 0
                            Dim strSv As String = ""
                            Dim strSv2 As String = ""
                            Dim f1 As String = ""
                            Dim f2 As String = ""

                            Try

                                ' dbl is the block's current column 14 split on ';', that is
                                ' "length (tag)" and the count. It is the fallback source whenever
                                ' a control says to keep the existing value. A column 14 without
                                ' ';' makes dbl(1) throw, and the Catch turns that into net = 1.
                                Dim dbl As String() = masBLOCK2023(Form1.kolBLOK, 14).Split(";")

                                ' "*РАЗНЫЕ*" is the ComboBox16V item that stands for differing
                                ' values across blocks. Choosing it keeps each block's own count
                                ' from column 14 instead of the combo text.
                                If Not ComboBox16V.Text = "*РАЗНЫЕ*" Then
                                    strSv = ComboBox16V.Text
                                    Try
                                        Dim mm As String() = masBLOCK2023(Form1.kolBLOK, 37).Split(";")
                                        ' If the block's column 37 list has fewer entries than the
                                        ' chosen number, the chosen number does not fit this block
                                        ' and its stored count is kept. Example: column 37 "a;b"
                                        ' (2 entries) with the combo on "3" keeps dbl(1); with "2"
                                        ' the combo value is used. If CInt fails, strSv stays the
                                        ' combo text.
                                        If mm.Length < CInt(ComboBox16V.Text) Then

                                            ' A block with no sizes yet (column 14 empty or "0")
                                            ' has no stored count to fall back to, so it is marked
                                            ' net.
                                            If masBLOCK2023(Form1.kolBLOK, 14) = "" Or masBLOCK2023(Form1.kolBLOK, 14) = "0" Then
                                                net = 1
                                            Else
                                                strSv = dbl(1)
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Else
                                    If masBLOCK2023(Form1.kolBLOK, 14) = "" Or masBLOCK2023(Form1.kolBLOK, 14) = "0" Then
                                        net = 1
                                    Else
                                        strSv = dbl(1)
                                    End If

                                End If
                                ' f1 ends up as one of the four phase texts that the column 14
                                ' writes below test for, or stays empty if none applies.
                                If Not ComboBox17V.Text = "*РАЗНЫЕ*" Then
                                    f1 = ComboBox17V.Text
                                Else
                                    If masBLOCK2023(Form1.kolBLOK, 14) = "" Or masBLOCK2023(Form1.kolBLOK, 14) = "0" Then
                                        net = 1
                                    Else
                                        If dbl(0) <> "" Then
                                            ' A stored length with no phase tag is treated as
                                            ' 3-phase by appending " (3ф.)". Example: "150"
                                            ' becomes "150 (3ф.)", and f1 becomes "3-фазное".
                                            If Not dbl(0).Contains("(1ф.№1)") And Not dbl(0).Contains("(1ф.№2)") And Not dbl(0).Contains("(1ф.№3)") And Not dbl(0).Contains("(3ф.)") Then
                                                dbl(0) = dbl(0) & " (3ф.)"
                                            End If
                                        End If
                                        ' If dbl(0) is empty, no tag is appended and f1 stays
                                        ' empty. In that case, the column 14 write for this block
                                        ' is skipped later, and the grid lookup uses index 1.
                                        If dbl(0).Contains("(1ф.№1)") Then f1 = "1-фазное (фаза №1)"

                                        If dbl(0).Contains("(1ф.№2)") Then f1 = "1-фазное (фаза №2)"

                                        If dbl(0).Contains("(1ф.№3)") Then f1 = "1-фазное (фаза №3)"
                                        If dbl(0).Contains("(3ф.)") Then f1 = "3-фазное"

                                    End If

                                End If

                                ' When TextBox18V is not "***", the typed text is checked and
                                ' parsed for every block; a parse failure reaches the Catch and
                                ' sets net for each block in turn.
                                If Not TextBox18V.Text = "***" Then
                                    If TextBox18V.Text = "" Or TextBox18V.Text = "0" Or TextBox18V.Text = "0," Then net = 1
                                    Dim mm As Double = TextBox18V.Text
                                    f2 = TextBox18V.Text
                                Else
                                    If masBLOCK2023(Form1.kolBLOK, 14) = "" Or masBLOCK2023(Form1.kolBLOK, 14) = "0" Then
                                        net = 1
                                    Else
                                        ' Strips whichever phase tag is present, so f2 is the bare
                                        ' length. Example: "120 (1ф.№2)" becomes "120".
                                        f2 = dbl(0).Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "")
                                    End If

                                End If
                                ' TextBox19V follows the same rule as TextBox18V, with column 15
                                ' as the stored value when it reads "***".
                                If Not TextBox19V.Text = "***" Then
                                    If TextBox19V.Text = "" Or TextBox19V.Text = "0" Or TextBox19V.Text = "0," Then net = 1
                                    Dim mm As Double = TextBox19V.Text
                                    strSv2 = TextBox19V.Text
                                Else
                                    If masBLOCK2023(Form1.kolBLOK, 15) = "" Or masBLOCK2023(Form1.kolBLOK, 15) = "0" Then
                                        net = 1
                                    Else
                                        strSv2 = masBLOCK2023(Form1.kolBLOK, 15)
                                    End If

                                End If
                                ' Blank text in either combo marks every block net, so all of them
                                ' get their sizes zeroed.
                                If ComboBox16V.Text = Nothing Or ComboBox17V.Text = Nothing Then net = 1
                            Catch ex As Exception
                                ' Any exception while gathering this block's values, including a
                                ' bad index into dbl or a failed parse, marks only this block
                                ' invalid; the loop continues with the next one.
                                net = 1
                            End Try
                            Try

                                ProgressBar1.PerformStep()
                                ' Column 51 of each block holds the block object that
                                ' Form1.BlockPAM must refer to before Update or SOHRAN2023 act on
                                ' it. The progress step happens first, so it counts even blocks
                                ' whose later steps fail.
                                Form1.BlockPAM = masBLOCK2023(Form1.kolBLOK, 51)
                                ' For koffBL 5, the block's attribute collection is taken from
                                ' column 52, so the attribute writes below land on block k rather
                                ' than on the block last loaded.
                                If Form1.koffBL = 5 Then
                                    'ПАМ
                                    Form1.varAttributesBlPAM = masBLOCK2023(Form1.kolBLOK, 52)
                                    Try
                                        'ПАМ
                                        If net = 1 Then
                                            ' Invalid values for this block: its sizes and the
                                            ' matching attributes are zeroed, as in single-block
                                            ' mode.
                                            PictureBox8V.Visible = False
                                            PictureBox7V.Visible = True
                                            masBLOCK2023(Form1.kolBLOK, 14) = "0"
                                            masBLOCK2023(Form1.kolBLOK, 15) = "0"
                                            Form1.varAttributesBlPAM(DISTANCE).TextString = "0"
                                            Form1.varAttributesBlPAM(12).TextString = "0"
                                            Try

                                                Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                                For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                    ' Batch mode keys the grid lookup on the block's own
                                                    ' columns 3 and 2 instead of ComboBox3V and
                                                    ' ComboBox4V, so each block finds its own grid row.
                                                    If Первоначальная_База.DataGridView3.Item(11, i).Value = masBLOCK2023(Form1.kolBLOK, 3) Then
                                                        If Первоначальная_База.DataGridView3.Item(1, i).Value = masBLOCK2023(Form1.kolBLOK, 2) Then
                                                            Try
                                                                If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                                    Dim svZ As String() = Form1.svoistva(12).Split("*")
                                                                    ' As in single-block mode, the invalid path forces
                                                                    ' part 1 to "0;" plus the combo text and part 2 to
                                                                    ' the reset column 15.
                                                                    svZ(1) = "0;" & ComboBox16V.Text
                                                                    svZ(2) = masBLOCK2023(Form1.kolBLOK, 15)
                                                                    Dim svZ1 As String() = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                                    Dim zsvZ As String = ""
                                                                    ' The phase for the grid value comes from f1, which
                                                                    ' may be the block's stored phase rather than the
                                                                    ' ComboBox17V text. An empty f1 picks index 1.
                                                                    If f1 = "3-фазное" Then
                                                                        zsvZ = svZ1(2)
                                                                    Else
                                                                        zsvZ = svZ1(1)
                                                                    End If
                                                                    Dim fasestr As String = ""
                                                                    ' predpr is taken from this block's column 4 rather
                                                                    ' than from DataGridView1.
                                                                    Dim predpr As String = masBLOCK2023(Form1.kolBLOK, 4)
                                                                    Dim otvo As String() = masBLOCK2023(Form1.kolBLOK, 37).Split(";")
                                                                    If otvo(ComboBox16V.SelectedIndex).StartsWith(" ") Then
                                                                        otvo(ComboBox16V.SelectedIndex) = otvo(ComboBox16V.SelectedIndex).Remove(0, 1)
                                                                    End If
                                                                    ' The column 37 entry is taken from this block's own
                                                                    ' list, at the position currently selected in
                                                                    ' ComboBox16V.
                                                                    fasestr = otvo(ComboBox16V.SelectedIndex)
                                                                    Dim otvoS As String() = svZ(1).Split(";")
                                                                    svZ(1) = otvoS(0) & ";" & ComboBox16V.Text

                                                                    Dim vesD As String = ""
                                                                    vesD = svZ(0) & "*" & svZ(1) & "*" & svZ(2) & "*" & zsvZ
                                                                    SPECotv(vesD, fasestr, predpr)

                                                                    If masBLOCK2023(Form1.kolBLOK, 40) <> vesD Then
                                                                        sohranH = 1
                                                                    End If
                                                                    ' Column 40 and attribute 8 of block k are updated
                                                                    ' together, and the comparison before them feeds
                                                                    ' sohranH.
                                                                    masBLOCK2023(Form1.kolBLOK, 40) = vesD
                                                                    Form1.varAttributesBlPAM(8).TextString = vesD
                                                                End If
                                                            Catch ex As Exception

                                                            End Try
                                                            Try
                                                                Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                                If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                                    Dim zsvZ1 As String = ""
                                                                    Dim svDo As String() = Form1.svoistva(15).Split("^")
                                                                    For j As Integer = 0 To svDo.Length - 1
                                                                        Dim svZ1 As String() = svDo(j).Split("*")
                                                                        Dim otvoS As String() = svZ1(0).Split(";")
                                                                        ' The count in each column 16 entry of block k gets
                                                                        ' the ComboBox16V text, as in single-block mode.
                                                                        svZ1(0) = otvoS(0) & ";" & ComboBox16V.Text

                                                                        Dim vvoo As String = ""
                                                                        For jj As Integer = 0 To svZ1.Length - 1
                                                                            If jj = svZ1.Length - 1 Then

                                                                                vvoo = vvoo & svZ1(jj)
                                                                            Else
                                                                                vvoo = vvoo & svZ1(jj) & "*"
                                                                            End If

                                                                        Next
                                                                        If zsvZ1 = "" Then
                                                                            zsvZ1 = vvoo
                                                                        Else
                                                                            zsvZ1 = zsvZ1 & "^" & vvoo
                                                                        End If
                                                                    Next

                                                                    If masBLOCK2023(Form1.kolBLOK, 16) <> zsvZ1 Then
                                                                        sohranH = 1
                                                                    End If
                                                                    ' Column 16 and attribute 9 of block k receive the
                                                                    ' same string.
                                                                    masBLOCK2023(Form1.kolBLOK, 16) = zsvZ1
                                                                    Form1.varAttributesBlPAM(9).TextString = zsvZ1


                                                                End If
                                                            Catch ex As Exception

                                                            End Try

                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            Catch ex As Exception

                                            End Try

                                        Else

                                            ' Valid values for this block: columns 14 and 15 are
                                            ' rebuilt from the per-block values gathered above.
                                            PictureBox8V.Visible = True
                                            PictureBox7V.Visible = False

                                            ' Example: f2 "120", f1 "3-фазное" and strSv "2" give
                                            ' "120 (3ф.);2". With f1 empty, none of these four
                                            ' lines fires, and column 14 keeps its old text while
                                            ' column 15 is still overwritten.
                                            If f1 = "1-фазное (фаза №1)" Then masBLOCK2023(Form1.kolBLOK, 14) = f2 & " (1ф.№1)" & ";" & strSv

                                            If f1 = "1-фазное (фаза №2)" Then masBLOCK2023(Form1.kolBLOK, 14) = f2 & " (1ф.№2)" & ";" & strSv

                                            If f1 = "1-фазное (фаза №3)" Then masBLOCK2023(Form1.kolBLOK, 14) = f2 & " (1ф.№3)" & ";" & strSv
                                            If f1 = "3-фазное" Then masBLOCK2023(Form1.kolBLOK, 14) = f2 & " (3ф.)" & ";" & strSv
                                            ' On this path strSv2 always holds a value, because
                                            ' every case that leaves it unset also set net.
                                            masBLOCK2023(Form1.kolBLOK, 15) = strSv2
                                            ' Attributes DISTANCE and 12 copy the freshly written
                                            ' columns 14 and 15 of block k.
                                            Form1.varAttributesBlPAM(DISTANCE).TextString = masBLOCK2023(Form1.kolBLOK, 14)
                                            Form1.varAttributesBlPAM(12).TextString = masBLOCK2023(Form1.kolBLOK, 15)
                                            Try
                                                Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                                For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView3.Item(11, i).Value = masBLOCK2023(Form1.kolBLOK, 3) Then
                                                        If Первоначальная_База.DataGridView3.Item(1, i).Value = masBLOCK2023(Form1.kolBLOK, 2) Then
                                                            Try
                                                                If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                                    Dim svZ As String() = Form1.svoistva(12).Split("*")
                                                                    ' Part 2 of the stored specification is kept,
                                                                    ' exactly as in the valid single-block path.
                                                                    Dim svZ1 As String() = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                                    Dim zsvZ As String = ""
                                                                    If f1 = "3-фазное" Then
                                                                        zsvZ = svZ1(2)
                                                                    Else
                                                                        zsvZ = svZ1(1)
                                                                    End If
                                                                    Dim fasestr As String = ""
                                                                    ' predpr for SPECotv again comes from the block's
                                                                    ' column 4.
                                                                    Dim predpr As String = masBLOCK2023(Form1.kolBLOK, 4)
                                                                    Dim otvo As String() = masBLOCK2023(Form1.kolBLOK, 37).Split(";")
                                                                    If otvo(ComboBox16V.SelectedIndex).StartsWith(" ") Then
                                                                        otvo(ComboBox16V.SelectedIndex) = otvo(ComboBox16V.SelectedIndex).Remove(0, 1)
                                                                    End If
                                                                    fasestr = otvo(ComboBox16V.SelectedIndex)
                                                                    Dim otvoS As String() = svZ(1).Split(";")
                                                                    ' Example: part 1 "5;2" with the combo on "3"
                                                                    ' becomes "5;3".
                                                                    svZ(1) = otvoS(0) & ";" & ComboBox16V.Text

                                                                    Dim vesD As String = ""
                                                                    vesD = svZ(0) & "*" & svZ(1) & "*" & svZ(2) & "*" & zsvZ
                                                                    SPECotv(vesD, fasestr, predpr)

                                                                    If masBLOCK2023(Form1.kolBLOK, 40) <> vesD Then
                                                                        sohranH = 1
                                                                    End If
                                                                    ' Column 40 and attribute 8 of block k change
                                                                    ' together here.
                                                                    masBLOCK2023(Form1.kolBLOK, 40) = vesD
                                                                    Form1.varAttributesBlPAM(8).TextString = vesD
                                                                End If
                                                            Catch ex As Exception

                                                            End Try
                                                            Try
                                                                Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                                If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                                    Dim zsvZ1 As String = ""
                                                                    Dim svDo As String() = Form1.svoistva(15).Split("^")
                                                                    For j As Integer = 0 To svDo.Length - 1
                                                                        Dim svZ1 As String() = svDo(j).Split("*")
                                                                        Dim otvoS As String() = svZ1(0).Split(";")
                                                                        ' Same per-entry count replacement for column 16 as
                                                                        ' in every other path.
                                                                        svZ1(0) = otvoS(0) & ";" & ComboBox16V.Text

                                                                        Dim vvoo As String = ""
                                                                        For jj As Integer = 0 To svZ1.Length - 1
                                                                            If jj = svZ1.Length - 1 Then

                                                                                vvoo = vvoo & svZ1(jj)
                                                                            Else
                                                                                vvoo = vvoo & svZ1(jj) & "*"
                                                                            End If

                                                                        Next
                                                                        If zsvZ1 = "" Then
                                                                            zsvZ1 = vvoo
                                                                        Else
                                                                            zsvZ1 = zsvZ1 & "^" & vvoo
                                                                        End If
                                                                    Next

                                                                    If masBLOCK2023(Form1.kolBLOK, 16) <> zsvZ1 Then
                                                                        sohranH = 1
                                                                    End If
                                                                    ' Column 16 and attribute 9 are written from one
                                                                    ' string, keeping them equal.
                                                                    masBLOCK2023(Form1.kolBLOK, 16) = zsvZ1
                                                                    Form1.varAttributesBlPAM(9).TextString = zsvZ1
                                                                End If
                                                            Catch ex As Exception

                                                            End Try


                                                            Exit For
                                                        End If
                                                    End If
                                                Next


                                            Catch ex As Exception

                                            End Try
                                        End If

                                        ' In the koffBL 5 path, Update is called here and again
                                        ' after the koffBL checks, so each block is updated twice
                                        ' in this mode.
                                        Form1.BlockPAM.Update()

                                    Catch ex As Exception

                                    End Try
                                End If
                                ' koffBL 50 in batch mode: no attribute collection is loaded. Only
                                ' table columns change, and SOHRAN2023 is then called once per
                                ' block.
                                If Form1.koffBL = 50 Then 'GST
                                    Try
                                        'ПАМ
                                        If net = 1 Then
                                            PictureBox8V.Visible = False
                                            PictureBox7V.Visible = True
                                            ' Only masBLOCK2023 columns 14 and 15 are reset; no
                                            ' attributes are written in this mode.
                                            masBLOCK2023(Form1.kolBLOK, 14) = "0"
                                            masBLOCK2023(Form1.kolBLOK, 15) = "0"

                                            Try

                                                ' Column 40 of block k is rebuilt only if it holds a
                                                ' real specification, meaning neither empty nor "0".
                                                Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                                For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                    If Первоначальная_База.DataGridView3.Item(11, i).Value = masBLOCK2023(Form1.kolBLOK, 3) Then
                                                        If Первоначальная_База.DataGridView3.Item(1, i).Value = masBLOCK2023(Form1.kolBLOK, 2) Then
                                                            Try
                                                                If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                                    Dim svZ As String() = Form1.svoistva(12).Split("*")
                                                                    ' Part 1 becomes "0;" plus the combo text, and part
                                                                    ' 2 becomes the reset column 15 value.
                                                                    svZ(1) = "0;" & ComboBox16V.Text
                                                                    svZ(2) = masBLOCK2023(Form1.kolBLOK, 15)
                                                                    Dim svZ1 As String() = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                                    Dim zsvZ As String = ""
                                                                    If f1 = "3-фазное" Then
                                                                        zsvZ = svZ1(2)
                                                                    Else
                                                                        zsvZ = svZ1(1)
                                                                    End If
                                                                    Dim fasestr As String = ""
                                                                    ' predpr comes from block k's column 4, as in the
                                                                    ' koffBL 5 batch path.
                                                                    Dim predpr As String = masBLOCK2023(Form1.kolBLOK, 4)
                                                                    Dim otvo As String() = masBLOCK2023(Form1.kolBLOK, 37).Split(";")
                                                                    If otvo(ComboBox16V.SelectedIndex).StartsWith(" ") Then
                                                                        otvo(ComboBox16V.SelectedIndex) = otvo(ComboBox16V.SelectedIndex).Remove(0, 1)
                                                                    End If
                                                                    fasestr = otvo(ComboBox16V.SelectedIndex)
                                                                    Dim otvoS As String() = svZ(1).Split(";")
                                                                    svZ(1) = otvoS(0) & ";" & ComboBox16V.Text

                                                                    Dim vesD As String = ""
                                                                    vesD = svZ(0) & "*" & svZ(1) & "*" & svZ(2) & "*" & zsvZ
                                                                    SPECotv(vesD, fasestr, predpr)

                                                                    If masBLOCK2023(Form1.kolBLOK, 40) <> vesD Then
                                                                        sohranH = 1
                                                                    End If
                                                                    ' The rebuilt string is kept only in the table for
                                                                    ' this mode.
                                                                    masBLOCK2023(Form1.kolBLOK, 40) = vesD
                                                                End If
                                                            Catch ex As Exception

                                                            End Try
                                                            Try
                                                                Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                                If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                                    Dim zsvZ1 As String = ""
                                                                    Dim svDo As String() = Form1.svoistva(15).Split("^")
                                                                    For j As Integer = 0 To svDo.Length - 1
                                                                        Dim svZ1 As String() = svDo(j).Split("*")
                                                                        Dim otvoS As String() = svZ1(0).Split(";")
                                                                        ' Each column 16 entry of block k gets the current
                                                                        ' combo text as its count.
                                                                        svZ1(0) = otvoS(0) & ";" & ComboBox16V.Text

                                                                        Dim vvoo As String = ""
                                                                        For jj As Integer = 0 To svZ1.Length - 1
                                                                            If jj = svZ1.Length - 1 Then

                                                                                vvoo = vvoo & svZ1(jj)
                                                                            Else
                                                                                vvoo = vvoo & svZ1(jj) & "*"
                                                                            End If

                                                                        Next
                                                                        If zsvZ1 = "" Then
                                                                            zsvZ1 = vvoo
                                                                        Else
                                                                            zsvZ1 = zsvZ1 & "^" & vvoo
                                                                        End If
                                                                    Next

                                                                    If masBLOCK2023(Form1.kolBLOK, 16) <> zsvZ1 Then
                                                                        sohranH = 1
                                                                    End If
                                                                    ' Column 16 of block k is written back only to
                                                                    ' masBLOCK2023.
                                                                    masBLOCK2023(Form1.kolBLOK, 16) = zsvZ1


                                                                End If
                                                            Catch ex As Exception

                                                            End Try

                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            Catch ex As Exception

                                            End Try

                                        Else

                                            ' Valid values in koffBL 50 batch mode: the same
                                            ' column 14 and 15 formats are written, with no
                                            ' attribute mirror.
                                            PictureBox8V.Visible = True
                                            PictureBox7V.Visible = False

                                            ' A block whose f1 matches none of the four phase
                                            ' texts keeps its old column 14.
                                            If f1 = "1-фазное (фаза №1)" Then masBLOCK2023(Form1.kolBLOK, 14) = f2 & " (1ф.№1)" & ";" & strSv

                                            If f1 = "1-фазное (фаза №2)" Then masBLOCK2023(Form1.kolBLOK, 14) = f2 & " (1ф.№2)" & ";" & strSv

                                            If f1 = "1-фазное (фаза №3)" Then masBLOCK2023(Form1.kolBLOK, 14) = f2 & " (1ф.№3)" & ";" & strSv
                                            If f1 = "3-фазное" Then masBLOCK2023(Form1.kolBLOK, 14) = f2 & " (3ф.)" & ";" & strSv

                                            ' Column 15 takes either the typed TextBox19V value or
                                            ' the block's own stored one.
                                            masBLOCK2023(Form1.kolBLOK, 15) = strSv2
                                            Try
                                                Form1.svoistva(12) = masBLOCK2023(Form1.kolBLOK, 40)
                                                For i As Integer = 0 To Первоначальная_База.DataGridView3.Rows.Count - 1
                                                    ' The grid row is matched on block k's columns 3 and
                                                    ' 2, and only the first match is used.
                                                    If Первоначальная_База.DataGridView3.Item(11, i).Value = masBLOCK2023(Form1.kolBLOK, 3) Then
                                                        If Первоначальная_База.DataGridView3.Item(1, i).Value = masBLOCK2023(Form1.kolBLOK, 2) Then
                                                            Try
                                                                If Form1.svoistva(12) <> "" And Form1.svoistva(12) <> "0" Then
                                                                    Dim svZ As String() = Form1.svoistva(12).Split("*")
                                                                    Dim svZ1 As String() = Первоначальная_База.DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                                    Dim zsvZ As String = ""
                                                                    If f1 = "3-фазное" Then
                                                                        ' A 3-phase f1 takes index 2 of grid column 12; any
                                                                        ' other value, including empty, takes index 1.
                                                                        zsvZ = svZ1(2)
                                                                    Else
                                                                        zsvZ = svZ1(1)
                                                                    End If
                                                                    Dim fasestr As String = ""
                                                                    Dim predpr As String = masBLOCK2023(Form1.kolBLOK, 4)
                                                                    Dim otvo As String() = masBLOCK2023(Form1.kolBLOK, 37).Split(";")
                                                                    If otvo(ComboBox16V.SelectedIndex).StartsWith(" ") Then
                                                                        otvo(ComboBox16V.SelectedIndex) = otvo(ComboBox16V.SelectedIndex).Remove(0, 1)
                                                                    End If
                                                                    fasestr = otvo(ComboBox16V.SelectedIndex)
                                                                    Dim otvoS As String() = svZ(1).Split(";")
                                                                    svZ(1) = otvoS(0) & ";" & ComboBox16V.Text

                                                                    Dim vesD As String = ""
                                                                    vesD = svZ(0) & "*" & svZ(1) & "*" & svZ(2) & "*" & zsvZ
                                                                    ' SPECotv is called once per block that has a
                                                                    ' matching grid row and a non-empty specification.
                                                                    SPECotv(vesD, fasestr, predpr)

                                                                    If masBLOCK2023(Form1.kolBLOK, 40) <> vesD Then
                                                                        sohranH = 1
                                                                    End If
                                                                    ' Column 40 of block k is replaced by the rebuilt
                                                                    ' four-part string.
                                                                    masBLOCK2023(Form1.kolBLOK, 40) = vesD
                                                                End If
                                                            Catch ex As Exception

                                                            End Try
                                                            Try
                                                                Form1.svoistva(15) = masBLOCK2023(Form1.kolBLOK, 16)
                                                                If Form1.svoistva(15) <> "" And Form1.svoistva(15) <> "0" Then
                                                                    Dim zsvZ1 As String = ""
                                                                    Dim svDo As String() = Form1.svoistva(15).Split("^")
                                                                    For j As Integer = 0 To svDo.Length - 1
                                                                        Dim svZ1 As String() = svDo(j).Split("*")
                                                                        Dim otvoS As String() = svZ1(0).Split(";")
                                                                        ' Same rule: the text after the first ';' in each
                                                                        ' column 16 entry's first field becomes the combo
                                                                        ' text.
                                                                        svZ1(0) = otvoS(0) & ";" & ComboBox16V.Text

                                                                        Dim vvoo As String = ""
                                                                        For jj As Integer = 0 To svZ1.Length - 1
                                                                            If jj = svZ1.Length - 1 Then

                                                                                vvoo = vvoo & svZ1(jj)
                                                                            Else
                                                                                vvoo = vvoo & svZ1(jj) & "*"
                                                                            End If

                                                                        Next
                                                                        If zsvZ1 = "" Then
                                                                            zsvZ1 = vvoo
                                                                        Else
                                                                            zsvZ1 = zsvZ1 & "^" & vvoo
                                                                        End If
                                                                    Next

                                                                    If masBLOCK2023(Form1.kolBLOK, 16) <> zsvZ1 Then
                                                                        sohranH = 1
                                                                    End If
                                                                    ' Column 16 of block k is rewritten; only a
                                                                    ' difference sets sohranH.
                                                                    masBLOCK2023(Form1.kolBLOK, 16) = zsvZ1
                                                                End If
                                                            Catch ex As Exception

                                                            End Try


                                                            Exit For
                                                        End If
                                                    End If
                                                Next


                                            Catch ex As Exception

                                            End Try
                                        End If
                                        ' SOHRAN2023 runs once per block, using the block object
                                        ' from column 51, after that block's table columns are
                                        ' final. It runs whether the block was valid or not.
                                        SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)

                                    Catch ex As Exception

                                    End Try
                                End If
                            Catch ex As Exception

                            End Try
                            ' Leaves Form1.kolBLOK at 2 after every block. When the loop ends, the
                            ' next call of this handler again takes the batch branch, and
                            ' Form1.kolBLOK no longer points at the last block processed.
                            Form1.kolBLOK = 2
                            ' This Update runs for every block, whatever koffBL is, on the block
                            ' object loaded from column 51.
                            Form1.BlockPAM.Update()
                        Next

                        Try
                            ' After the loop, the first "*РАЗНЫЕ*" item found in ComboBox16V is
                            ' removed. ComboBox17V is not touched.
                            For i As Integer = 0 To ComboBox16V.Items.Count - 1
                                If ComboBox16V.Items(i) = "*РАЗНЫЕ*" Then
                                    ComboBox16V.Items.RemoveAt(i)
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        ' In batch mode, the bar is hidden and reset only here or in the outermost
                        ' Catch.
                        ProgressBar1.Visible = False
                        ProgressBar1.Value = 0
                    End If
                End If
                Try
                    ' The notice appears at most once per call, however many blocks or columns
                    ' changed.
                    If sohranH = 1 Then
                        NI.Text = My.Application.Info.Title
                        NI.BalloonTipTitle = "Примечание:"
                        NI.BalloonTipIcon = ToolTipIcon.Info
                        NI.Icon = Me.Icon
                        NI.BalloonTipText = "Спецификация опоры изменилась!!!"
                        NI.Visible = True
                        ' The balloon is shown through the NI notify icon, using this form's icon
                        ' and the application title, whenever sohranH is 1.
                        NI.ShowBalloonTip(2)

                    End If
                Catch ex As Exception

                End Try
            Catch ex As Exception
                ' Any exception that escapes the inner Try blocks lands here, and the progress bar
                ' is reset so it does not stay visible after a failed batch.
                ProgressBar1.Visible = False
                ProgressBar1.Value = 0
            End Try
        End If
    End Sub

End Class
