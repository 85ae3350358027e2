' Keeps phase and power values in the shared svoistva array, and the varAttributesBlPAM attribute
' texts that mirror them, in step with ComboBox17, ComboBox16, TextBox18 and TextBox19. Both
' handlers check the inputs, then write either "0" placeholders or the composed phase string and
' power text into svoistva(33) and svoistva(34), copy them to the attributes and rewrite the
' "*"-separated spec in svoistva(12). The ComboBox16 handler also finds a row of
' Первоначальная_База.DataGridView3 by ComboBox3 and ComboBox4, builds the spec from it through
' SPECotv and updates each group of the "^"-separated svoistva(15). Both call BlockPAM.Update() at
' the end and act only when koff is 0 and kolBLOK is 1.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A Button12 click runs the same update as a ComboBox17 change, so the current inputs can be
    ''' reapplied without changing the selection.
    ''' </summary>
    Private Sub ComboBox17_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox17.SelectedIndexChanged, Button12.Click
        If koff = 0 Then
            Try
                If kolBLOK = 1 Then
                    Try
                        ' k is the validity flag: it ends as 1 when any check below fails, and
                        ' that picks the branch that writes "0" placeholders instead of the typed
                        ' values.
                        Dim k As Integer = 0
                        Try
                            ' Only the exact text "0" is rejected for TextBox19, so a value such
                            ' as "0.0" passes both this test and the conversion below; TextBox18
                            ' may be "0".
                            If TextBox18.Text = "" Or TextBox19.Text = "" Or TextBox19.Text = "0" Or TextBox19.Text = "0" Then
                                k = 1
                            End If
                            ' The implicit String-to-Double conversions serve only as a numeric
                            ' check: text like "abc" throws, the Catch below turns that into k =
                            ' 1, and the converted value is discarded.
                            Dim tmp As Double = TextBox18.Text
                            tmp = TextBox19.Text
                            ' Comparing a String to Nothing in VB treats Nothing as the empty
                            ' string, so an empty combo text also sets k.
                            If ComboBox16.Text = Nothing Or ComboBox17.Text = Nothing Then
                                k = 1
                            End If
                        Catch ex As Exception
                            k = 1
                        End Try
                        If k = 1 Then
                            ' Invalid input: the picture boxes switch to the other state, and
                            ' phase and power are reset to "0" in both svoistva and the
                            ' attributes.
                            PictureBox6.Visible = False : PictureBox7.Visible = True
                            svoistva(33) = "0" 'фаза
                            svoistva(34) = "0" 'мощность
                            ' Attribute DISTANCE mirrors svoistva(33) and attribute 12 mirrors
                            ' svoistva(34); the same pairing is used in every branch of both
                            ' handlers.
                            varAttributesBlPAM(DISTANCE).TextString = svoistva(33)
                            varAttributesBlPAM(12).TextString = svoistva(34)
                            Try
                                ' The spec in svoistva(12) is rewritten only when it holds
                                ' something other than "" or "0"; it needs at least three
                                ' "*"-separated fields, or the index writes throw and the silent
                                ' Catch leaves it unchanged.
                                If svoistva(12) <> "" And svoistva(12) <> "0" Then
                                    Dim tmpSPEC As String = "" 'вспомогательная для редактирования спецификации
                                    Dim spc() As String = svoistva(12).ToString.Split("*")
                                    ' Field 1 becomes "0;" plus the ComboBox16 text and field 2
                                    ' the reset power "0"; any fields after index 2 are kept as
                                    ' they were.
                                    spc(1) = "0;" + ComboBox16.Text
                                    spc(2) = svoistva(34)
                                    ' Only the exact text "3-фазное" yields "3ф"; every other
                                    ' selection, including an empty one, yields "1ф".
                                    If ComboBox17.Text = "3-фазное" Then
                                        spc(0) = "3ф"
                                    Else
                                        spc(0) = "1ф"
                                    End If
                                    ' Rejoins the fields with "*" between them and none at the
                                    ' end, e.g. {"1ф","0;A","0","x"} becomes "1ф*0;A*0*x".
                                    For i = 0 To spc.Length - 1
                                        If i = (spc.Length - 1) Then
                                            tmpSPEC = tmpSPEC + spc(i)
                                        Else
                                            tmpSPEC = tmpSPEC + spc(i) + "*"
                                        End If
                                    Next
                                    If tmpSPEC = "" Then
                                        tmpSPEC = "0"
                                    End If
                                    svoistva(12) = tmpSPEC
                                    ' Attribute 8 mirrors the spec string in svoistva(12).
                                    varAttributesBlPAM(8).TextString = svoistva(12)
                                End If
                            Catch ex As Exception
                            End Try
                        Else
                            ' Valid input: svoistva(33) becomes the TextBox18 text tagged with the
                            ' phase, then ";" and the ComboBox16 text, e.g. "5" with "1-фазное
                            ' (фаза №2)" and "A" gives "5 (1ф.№2);A".
                            PictureBox6.Visible = True : PictureBox7.Visible = False
                            ' The four tests match exact ComboBox17 texts; if none matches,
                            ' svoistva(33) keeps its previous value but is still copied to the
                            ' attribute below.
                            If ComboBox17.Text = "1-фазное (фаза №1)" Then
                                svoistva(33) = TextBox18.Text + " (1ф.№1)" + ";" + ComboBox16.Text
                            End If
                            If ComboBox17.Text = "1-фазное (фаза №2)" Then
                                svoistva(33) = TextBox18.Text + " (1ф.№2)" + ";" + ComboBox16.Text
                            End If
                            If ComboBox17.Text = "1-фазное (фаза №3)" Then
                                svoistva(33) = TextBox18.Text + " (1ф.№3)" + ";" + ComboBox16.Text
                            End If
                            If ComboBox17.Text = "3-фазное" Then
                                svoistva(33) = TextBox18.Text + " (3ф.)" + ";" + ComboBox16.Text
                            End If
                            ' Power is stored as the raw TextBox19 text, not as the converted
                            ' Double.
                            svoistva(34) = TextBox19.Text
                            varAttributesBlPAM(DISTANCE).TextString = svoistva(33)
                            varAttributesBlPAM(12).TextString = svoistva(34)
                            Try
                                If svoistva(12) <> "" And svoistva(12) <> "0" Then
                                    Dim tmpSPEC As String = "" 'вспомогательная для редактирования спецификации
                                    Dim spc() As String = svoistva(12).ToString.Split("*")
                                    ' Here field 1 takes the whole phase string and field 2 the
                                    ' power, e.g. "1ф*a*b*c" with phase "5 (3ф.);A", power "2" and
                                    ' "3-фазное" becomes "3ф*5 (3ф.);A*2*c".
                                    spc(1) = svoistva(33)
                                    spc(2) = svoistva(34)
                                    If ComboBox17.Text = "3-фазное" Then
                                        spc(0) = "3ф"
                                    Else
                                        spc(0) = "1ф"
                                    End If
                                    For i = 0 To spc.Length - 1
                                        If i = (spc.Length - 1) Then
                                            tmpSPEC = tmpSPEC + spc(i)
                                        Else
                                            tmpSPEC = tmpSPEC + spc(i) + "*"
                                        End If
                                    Next
                                    If tmpSPEC = "" Then
                                        tmpSPEC = "0"
                                    End If
                                    svoistva(12) = tmpSPEC
                                    varAttributesBlPAM(8).TextString = svoistva(12)
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        ' Runs after the attribute writes in both branches, even when the spec
                        ' rewrite failed and was skipped.
                        BlockPAM.Update()
                    Catch ex As Exception
                        ' Any failure not swallowed by the inner Catch blocks, such as one from
                        ' BlockPAM.Update(), is shown in a message box here instead of reaching
                        ' the outer Catch.
                        MsgBox(ex.Message)
                    End Try
                Else

                End If
            Catch ex As Exception
                ' On failure the progress bar is hidden and reset to 0 and ToolStrip4 is shown.
                ProgressBar1.Visible = False : ToolStrip4.Visible = True : ProgressBar1.Value = 0
            End Try

        End If
    End Sub




    ''' <summary>
    ''' Uses the same guard and input checks as the ComboBox17 handler, but every failure inside is
    ''' swallowed without a message.
    ''' </summary>
    Private Sub ComboBox16_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox16.SelectedIndexChanged
        If koff = 0 Then
            Try
                If kolBLOK = 1 Then
                    Try
                        Dim k As Integer = 0
                        Try
                            If TextBox18.Text = "" Or TextBox19.Text = "" Or TextBox19.Text = "0" Or TextBox19.Text = "0" Then
                                k = 1
                            End If
                            ' Same numeric check by conversion as in the ComboBox17 handler; a
                            ' non-numeric text lands in the Catch and sets k.
                            Dim tmp As Double = TextBox18.Text
                            tmp = TextBox19.Text
                            If ComboBox16.Text = Nothing Or ComboBox17.Text = Nothing Then
                                k = 1
                            End If
                        Catch ex As Exception
                            k = 1
                        End Try
                        If k = 1 Then
                            ' Phase and power are reset to "0" as in the ComboBox17 handler, but
                            ' the spec fields below are rebuilt from the existing spec and the
                            ' database row, not from these reset values.
                            PictureBox6.Visible = False : PictureBox7.Visible = True
                            svoistva(33) = "0" 'фаза
                            svoistva(34) = "0" 'мощность
                            varAttributesBlPAM(DISTANCE).TextString = svoistva(33)
                            varAttributesBlPAM(12).TextString = svoistva(34)
                            Try
                                With Первоначальная_База
                                    ' Looks for the first row whose column 11 equals ComboBox3's
                                    ' text and column 1 equals ComboBox4's text; if no row
                                    ' matches, both spec strings stay unchanged while phase and
                                    ' power are already written.
                                    For i = 0 To .DataGridView3.Rows.Count - 1
                                        If .DataGridView3.Item(11, i).Value = ComboBox3.Text Then ' мне нужна эта строка
                                            If .DataGridView3.Item(1, i).Value = ComboBox4.Text Then ' мне нужна эта строка 
                                                Try
                                                    ' Each spec rewrite has its own silent Catch, so a
                                                    ' failure in the svoistva(12) step does not stop the
                                                    ' svoistva(15) step for the same row.
                                                    If svoistva(12) <> "" And svoistva(12) <> "0" Then
                                                        Dim spc() As String = svoistva(12).Split("*") 'Работаем с выделенной группой 
                                                        ' Column 12 holds "^"-separated values; index 2 is
                                                        ' taken for "3-фазное" and index 1 for any other
                                                        ' phase, so the three-phase case needs at least
                                                        ' three parts.
                                                        Dim bazaSPC() As String = .DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                        Dim fazaSPC As String = ""
                                                        If ComboBox17.Text = "3-фазное" Then
                                                            fazaSPC = bazaSPC(2)
                                                        Else
                                                            fazaSPC = bazaSPC(1)
                                                        End If
                                                        Dim kom As String = ""
                                                        ' komText is read from the first cell of this form's
                                                        ' DataGridView1.
                                                        Dim komText As String = DataGridView1.Item(0, 0).Value
                                                        ' svoistva(18) is a ";"-separated list indexed in
                                                        ' step with ComboBox16's items; the entry at the
                                                        ' selected index, with one leading space removed,
                                                        ' becomes kom. A SelectedIndex of -1 or past the
                                                        ' list end throws and skips this rewrite.
                                                        Dim svSPE() As String = svoistva(18).Split(";")
                                                        If svSPE(ComboBox16.SelectedIndex).StartsWith(" ") Then
                                                            svSPE(ComboBox16.SelectedIndex) = svSPE(ComboBox16.SelectedIndex).Remove(0, 1)
                                                        End If
                                                        kom = svSPE(ComboBox16.SelectedIndex)
                                                        ' Everything after the first ";" of field 1 is
                                                        ' replaced, e.g. "5 (3ф.);A" with "B" selected
                                                        ' becomes "5 (3ф.);B"; fields 0 and 2 are kept from
                                                        ' the existing spec.
                                                        Dim tmpComS() As String = spc(1).Split(";")
                                                        spc(1) = tmpComS(0) + ";" + ComboBox16.Text
                                                        ' The spec is rebuilt with exactly four fields: the
                                                        ' kept fields 0 to 2 and the database value as field
                                                        ' 3, so any later fields of the old spec are
                                                        ' dropped.
                                                        fazaSPC = spc(0) + "*" + spc(1) + "*" + spc(2) + "*" + fazaSPC
                                                        ' SPECotv receives the rebuilt spec together with
                                                        ' kom and komText before the string is stored in
                                                        ' svoistva(12) and attribute 8.
                                                        SPECotv(fazaSPC, kom, komText)
                                                        svoistva(12) = fazaSPC
                                                        varAttributesBlPAM(8).TextString = svoistva(12)
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                                Try
                                                    ' svoistva(15) is a "^"-separated list of
                                                    ' "*"-separated groups; in each group the text after
                                                    ' the first ";" of field 0 becomes the ComboBox16
                                                    ' text, e.g. "a;X*1*2^b;Y*3" with "Z" gives
                                                    ' "a;Z*1*2^b;Z*3".
                                                    If svoistva(15) <> "" And svoistva(15) <> "0" Then
                                                        Dim tmpSPEC As String = "" 'вспомогательная для редактирования спецификации
                                                        Dim spc() As String = svoistva(15).Split("^")
                                                        For x = 0 To spc.Length - 1
                                                            Dim tmpSP() As String = spc(x).Split("*")
                                                            Dim tmpSPl() As String = tmpSP(0).Split(";")
                                                            tmpSP(0) = tmpSPl(0) + ";" + ComboBox16.Text
                                                            Dim tmpSPE As String = ""
                                                            For j = 0 To tmpSP.Length - 1
                                                                If j = (tmpSP.Length - 1) Then
                                                                    tmpSPE = tmpSPE + tmpSP(j)
                                                                Else
                                                                    tmpSPE = tmpSPE + tmpSP(j) + "*"
                                                                End If
                                                            Next
                                                            If tmpSPEC = "" Then
                                                                tmpSPEC = tmpSPE
                                                            Else
                                                                tmpSPEC = tmpSPEC + "^" + tmpSPE
                                                            End If
                                                        Next
                                                        svoistva(15) = tmpSPEC
                                                        ' Attribute 9 mirrors svoistva(15).
                                                        varAttributesBlPAM(9).TextString = svoistva(15)
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                                ' Only the first matching row is used; later rows
                                                ' with the same keys are never read.
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End With
                            Catch ex As Exception
                            End Try
                        Else
                            ' Valid input: the phase string and power are built exactly as in the
                            ' ComboBox17 handler.
                            PictureBox6.Visible = True : PictureBox7.Visible = False
                            If ComboBox17.Text = "1-фазное (фаза №1)" Then
                                svoistva(33) = TextBox18.Text + " (1ф.№1)" + ";" + ComboBox16.Text
                            End If
                            If ComboBox17.Text = "1-фазное (фаза №2)" Then
                                svoistva(33) = TextBox18.Text + " (1ф.№2)" + ";" + ComboBox16.Text
                            End If
                            If ComboBox17.Text = "1-фазное (фаза №3)" Then
                                svoistva(33) = TextBox18.Text + " (1ф.№3)" + ";" + ComboBox16.Text
                            End If
                            If ComboBox17.Text = "3-фазное" Then
                                svoistva(33) = TextBox18.Text + " (3ф.)" + ";" + ComboBox16.Text
                            End If
                            svoistva(34) = TextBox19.Text
                            varAttributesBlPAM(DISTANCE).TextString = svoistva(33)
                            varAttributesBlPAM(12).TextString = svoistva(34)
                            Try
                                With Первоначальная_База
                                    ' Same row lookup and the same two spec rewrites as in the
                                    ' invalid branch; only svoistva(33) and svoistva(34) differ,
                                    ' carrying the typed values.
                                    For i = 0 To .DataGridView3.Rows.Count - 1
                                        If .DataGridView3.Item(11, i).Value = ComboBox3.Text Then ' мне нужна эта строка
                                            If .DataGridView3.Item(1, i).Value = ComboBox4.Text Then ' мне нужна эта строка 
                                                Try
                                                    If svoistva(12) <> "" And svoistva(12) <> "0" Then
                                                        Dim spc() As String = svoistva(12).Split("*") 'Работаем с выделенной группой 
                                                        Dim bazaSPC() As String = .DataGridView3.Item(12, i).Value.ToString.Split("^")
                                                        Dim fazaSPC As String = ""
                                                        If ComboBox17.Text = "3-фазное" Then
                                                            fazaSPC = bazaSPC(2)
                                                        Else
                                                            fazaSPC = bazaSPC(1)
                                                        End If
                                                        Dim kom As String = ""
                                                        Dim komText As String = DataGridView1.Item(0, 0).Value
                                                        Dim svSPE() As String = svoistva(18).Split(";")
                                                        If svSPE(ComboBox16.SelectedIndex).StartsWith(" ") Then
                                                            svSPE(ComboBox16.SelectedIndex) = svSPE(ComboBox16.SelectedIndex).Remove(0, 1)
                                                        End If
                                                        kom = svSPE(ComboBox16.SelectedIndex)
                                                        Dim tmpComS() As String = spc(1).Split(";")
                                                        spc(1) = tmpComS(0) + ";" + ComboBox16.Text
                                                        fazaSPC = spc(0) + "*" + spc(1) + "*" + spc(2) + "*" + fazaSPC
                                                        SPECotv(fazaSPC, kom, komText)
                                                        svoistva(12) = fazaSPC
                                                        varAttributesBlPAM(8).TextString = svoistva(12)
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                                Try
                                                    If svoistva(15) <> "" And svoistva(15) <> "0" Then
                                                        Dim tmpSPEC As String = "" 'вспомогательная для редактирования спецификации
                                                        Dim spc() As String = svoistva(15).Split("^")
                                                        For x = 0 To spc.Length - 1
                                                            Dim tmpSP() As String = spc(x).Split("*")
                                                            Dim tmpSPl() As String = tmpSP(0).Split(";")
                                                            tmpSP(0) = tmpSPl(0) + ";" + ComboBox16.Text
                                                            Dim tmpSPE As String = ""
                                                            For j = 0 To tmpSP.Length - 1
                                                                If j = (tmpSP.Length - 1) Then
                                                                    tmpSPE = tmpSPE + tmpSP(j)
                                                                Else
                                                                    tmpSPE = tmpSPE + tmpSP(j) + "*"
                                                                End If
                                                            Next
                                                            If tmpSPEC = "" Then
                                                                tmpSPEC = tmpSPE
                                                            Else
                                                                tmpSPEC = tmpSPEC + "^" + tmpSPE
                                                            End If
                                                        Next
                                                        svoistva(15) = tmpSPEC
                                                        varAttributesBlPAM(9).TextString = svoistva(15)
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End With
                            Catch ex As Exception
                            End Try
                        End If
                        ' Runs after both branches; unlike the ComboBox17 handler, a failure from
                        ' this call is caught silently.
                        BlockPAM.Update()
                    Catch ex As Exception
                    End Try
                Else

                End If
            Catch ex As Exception
                ' On failure the progress bar is hidden and reset to 0 and ToolStrip4 is shown.
                ProgressBar1.Visible = False : ToolStrip4.Visible = True : ProgressBar1.Value = 0
            End Try
        End If
    End Sub
End Class
