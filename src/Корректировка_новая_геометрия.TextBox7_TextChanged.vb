' Pushes the number typed into TextBox7 into the dynamic block properties held by Form1, after
' clamping it to TextBox5 and checking it against lengths already on the block. Form1.kolBLOK
' chooses the path. A value of 1 edits the block already loaded in Form1.BlockPAM and lets
' ComboBox6 pick the target property pair. Any other value walks blocks 1 to
' Корректировка_новая.Kolvl, loading each one from Корректировка_новая.masBLOCK2023 and picking
' the pair from that block's shape string. Form1.koffBL (5 or 50) decides which property indices
' are checked and written, and the Mozhno field stops the handler acting on its own rewrites of
' TextBox7.
Partial Public Class Корректировка_новая_геометрия
    Inherits System.Windows.Forms.Form

    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        ' Any exception that escapes the inner Try blocks lands in the outer Catch, which only
        ' hides and resets the progress bar; properties already written before the failure keep
        ' their new values.
        Try
            ' Mozhno is a re-entry guard: the batch loop sets it to 1 around its own assignments
            ' to TextBox7, so the TextChanged event those assignments raise runs this handler with
            ' nothing to do.
            If Mozhno = 0 Then
                Form1.CSIFRA(TextBox7)
                Try
                    ' Val reads a leading number with '.' as separator, so "0,25" becomes 0.25 and
                    ' exits here; empty text gives 0 and also exits, so values below 0.3 are never
                    ' applied.
                    If Val(TextBox7.Text.Replace(",", ".")) < 0.3 Then Exit Sub
                Catch ex As Exception
                    Exit Sub
                End Try
                ' kolBLOK = 1 edits only the current block using ComboBox6; any other value takes
                ' the batch path in the Else branch.
                If Form1.kolBLOK = 1 Then
                    ' For koffBL 5, properties 15 and 13 are the lengths that gate the edit, and
                    ' the pairs 35/46 and 31/44 receive the new value.
                    If Form1.koffBL = 5 Then
                        Try
                            ' CDbl follows the current culture. Assigning TextBox7 below raises
                            ' this handler again with Mozhno still 0, so it runs once with the
                            ' clamped value before this call carries on.
                            If CDbl(TextBox5.Text) < CDbl(TextBox7.Text) Then
                                ' Random.Next returns minValue when both bounds are equal, so the
                                ' first ToastForm argument is always 2000 and the height always
                                ' 100. Any failure while showing the toast is ignored.
                                Try : Dim nf As New ToastForm(rng.Next(2000, 2000), "Размеры подкоса не м.б. больше размера опоры!!!")
                                    nf.Height = rng.Next(100, 100)
                                    nf.Show() : Catch ex As Exception : End Try

                                TextBox7.Text = TextBox5.Text
                            End If

                            ' Lengths of 0.1 or less skip the check. Example: TextBox5 = 40 and
                            ' TextBox7 = 20 give 20 + 10 = 30, so a length of 25 shows the toast
                            ' and exits before anything is written. Dividing the text converts it
                            ' to Double; text that won't convert throws into the empty Catch, and
                            ' writing still goes ahead.
                            If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then

                                If Form1.vardynamicblockpropertiesBlPAM(15).value < TextBox5.Text / 2 + TextBox7.Text / 2 Then
                                    Try : Dim nf As New ToastForm(rng.Next(2000, 2000), "Размеры опоры больше длины подкоса!!!")
                                        nf.Height = rng.Next(100, 100)
                                        nf.Show() : Catch ex As Exception : End Try
                                    Exit Sub
                                End If

                            End If

                            ' Same test against property 13, which gates the 31/44 pair written
                            ' further down.
                            If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then

                                If Form1.vardynamicblockpropertiesBlPAM(13).value < TextBox5.Text / 2 + TextBox7.Text / 2 Then
                                    Try : Dim nf As New ToastForm(rng.Next(2000, 2000), "Размеры опоры больше длины подкоса!!!")
                                        nf.Height = rng.Next(100, 100)
                                        nf.Show() : Catch ex As Exception : End Try
                                    Exit Sub
                                End If

                            End If

                        Catch ex As Exception

                        End Try

                        Try
                            ' With ComboBox6 index 0, property 35 gets half the scaled value and
                            ' 46 gets MASHTAB/10000; index 1 swaps the two. Example: TextBox7 = 20
                            ' and MASHTAB = 1 give 10 and 0.0001. Any other index, such as -1,
                            ' leaves both unchanged, while a length of 0.1 or less sets both to
                            ' MASHTAB/10000.
                            If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then

                                If ComboBox6.SelectedIndex = 0 Then Form1.vardynamicblockpropertiesBlPAM(35).value = TextBox7.Text * Form1.MASHTAB / 2
                                If ComboBox6.SelectedIndex = 0 Then Form1.vardynamicblockpropertiesBlPAM(46).value = 1 / 10000 * Form1.MASHTAB
                                If ComboBox6.SelectedIndex = 1 Then Form1.vardynamicblockpropertiesBlPAM(46).value = TextBox7.Text * Form1.MASHTAB / 2
                                If ComboBox6.SelectedIndex = 1 Then Form1.vardynamicblockpropertiesBlPAM(35).value = 1 / 10000 * Form1.MASHTAB
                            Else
                                Form1.vardynamicblockpropertiesBlPAM(35).value = 1 / 10000 * Form1.MASHTAB
                                Form1.vardynamicblockpropertiesBlPAM(46).value = 1 / 10000 * Form1.MASHTAB
                            End If

                            ' The same selection for the 31/44 pair, keyed on property 13.
                            If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then

                                If ComboBox6.SelectedIndex = 0 Then Form1.vardynamicblockpropertiesBlPAM(31).value = TextBox7.Text * Form1.MASHTAB / 2
                                If ComboBox6.SelectedIndex = 0 Then Form1.vardynamicblockpropertiesBlPAM(44).value = 1 / 10000 * Form1.MASHTAB
                                If ComboBox6.SelectedIndex = 1 Then Form1.vardynamicblockpropertiesBlPAM(44).value = TextBox7.Text * Form1.MASHTAB / 2
                                If ComboBox6.SelectedIndex = 1 Then Form1.vardynamicblockpropertiesBlPAM(31).value = 1 / 10000 * Form1.MASHTAB
                            Else
                                Form1.vardynamicblockpropertiesBlPAM(31).value = 1 / 10000 * Form1.MASHTAB
                                Form1.vardynamicblockpropertiesBlPAM(44).value = 1 / 10000 * Form1.MASHTAB
                            End If

                        Catch ex As Exception

                        End Try
                    End If

                    ' For koffBL 50, properties 18 and 24 gate the edit, the pairs 13/20 or 15/22
                    ' are written, and the value is also stored in column 30 and saved through
                    ' SOHRAN2023.
                    If Form1.koffBL = 50 Then

                        Try
                            If CDbl(TextBox5.Text) < CDbl(TextBox7.Text) Then
                                Try : Dim nf As New ToastForm(rng.Next(2000, 2000), "Размеры подкоса не м.б. больше размера опоры!!!")
                                    nf.Height = rng.Next(100, 100)
                                    nf.Show() : Catch ex As Exception : End Try

                                TextBox7.Text = TextBox5.Text
                            End If

                            If Form1.vardynamicblockpropertiesBlPAM(18).value > 0.1 Then

                                If Form1.vardynamicblockpropertiesBlPAM(18).value < TextBox5.Text / 2 + TextBox7.Text / 2 Then
                                    Try : Dim nf As New ToastForm(rng.Next(2000, 2000), "Размеры опоры больше длины подкоса!!!")
                                        nf.Height = rng.Next(100, 100)
                                        nf.Show() : Catch ex As Exception : End Try
                                    Exit Sub
                                End If

                            End If

                            If Form1.vardynamicblockpropertiesBlPAM(24).value > 0.1 Then

                                If Form1.vardynamicblockpropertiesBlPAM(24).value < TextBox5.Text / 2 + TextBox7.Text / 2 Then
                                    Try : Dim nf As New ToastForm(rng.Next(2000, 2000), "Размеры опоры больше длины подкоса!!!")
                                        nf.Height = rng.Next(100, 100)
                                        nf.Show() : Catch ex As Exception : End Try
                                    Exit Sub
                                End If

                            End If

                        Catch ex As Exception

                        End Try

                        ' b falls back to 1 when the text doesn't convert, so the properties and
                        ' column 30 receive 1 instead of the write being abandoned.
                        Dim b As Double = 1
                        Try : b = TextBox7.Text : Catch ex As Exception : End Try

                        ' Both properties of the chosen pair get the same value. Example: b = 20
                        ' and MASHTAB = 2 give 20 for both 13 and 20.
                        If ComboBox6.SelectedIndex = 0 Then Form1.vardynamicblockpropertiesBlPAM(13).value = b * Form1.MASHTAB / 2
                        If ComboBox6.SelectedIndex = 0 Then Form1.vardynamicblockpropertiesBlPAM(20).value = b * Form1.MASHTAB / 2
                        If ComboBox6.SelectedIndex = 1 Then Form1.vardynamicblockpropertiesBlPAM(15).value = b * Form1.MASHTAB / 2
                        If ComboBox6.SelectedIndex = 1 Then Form1.vardynamicblockpropertiesBlPAM(22).value = b * Form1.MASHTAB / 2
                        Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 30) = b
                        Корректировка_новая.SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)
                    End If
                    ' Runs once the writes are done; the early Exit Sub paths above skip both this
                    ' and the Update.
                    PROVERKA()
                    Form1.BlockPAM.Update()


                Else
                    Корректировка_новая.ProgressBar1.Visible = True
                    Корректировка_новая.ProgressBar1.Minimum = 0
                    Корректировка_новая.ProgressBar1.Maximum = Корректировка_новая.Kolvl
                    Корректировка_новая.ProgressBar1.Value = 0
                    Корректировка_новая.ProgressBar1.Step = 1
                    ' These locals hold the block's columns as read at the top of each iteration,
                    ' so the koffBL 5 branch can store them back after its writes.
                    Dim ib As Integer
                    Dim strsk As String
                    Dim strtk As String
                    Dim stropir As String
                    Dim strvidprof As String
                    Dim strshirpr As String
                    Dim strvidelpod As String
                    Dim stršir As String
                    ' Setting Form1.kolBLOK to ib makes SOHRAN2023 and every masBLOCK2023 index
                    ' target this block. BlockPAM and its property collection are replaced from
                    ' columns 51 and 53, so after the loop Form1 holds the last block visited. The
                    ' loop never changes koffBL, so every block goes through the same branch.
                    For ib = 1 To Корректировка_новая.Kolvl
                        Form1.kolBLOK = ib
                        Корректировка_новая.ProgressBar1.PerformStep()
                        Form1.BlockPAM = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 51)
                        Form1.vardynamicblockpropertiesBlPAM = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 53)
                        ' Column 28 supplies the shape string that takes the place of ComboBox6 in
                        ' the writes below.
                        strsk = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38)
                        strtk = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 39)
                        stropir = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 31)


                        strvidprof = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 27)
                        strshirpr = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29)
                        strvidelpod = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28)
                        stršir = Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 30)


                        ' After its writes, this branch stores the saved columns back unchanged
                        ' and puts CDbl(TextBox7.Text) into column 30. Text that CDbl can't
                        ' convert throws there, outside any inner Try, and the outer Catch ends
                        ' the whole batch.
                        If Form1.koffBL = 5 Then

                            Try
                                If CDbl(TextBox5.Text) < CDbl(TextBox7.Text) Then
                                    Try : Dim nf As New ToastForm(rng.Next(2000, 2000), "Размеры подкоса не м.б. больше размера опоры!!!")
                                        nf.Height = rng.Next(100, 100)
                                        nf.Show() : Catch ex As Exception : End Try

                                    ' The guard turns the TextChanged raised by the next
                                    ' assignment into a no-op. Once clamped, the text stays
                                    ' clamped for every later block in the loop.
                                    Mozhno = 1
                                    TextBox7.Text = TextBox5.Text
                                    Mozhno = 0
                                End If

                                If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then

                                    If Form1.vardynamicblockpropertiesBlPAM(15).value < TextBox5.Text / 2 + TextBox7.Text / 2 Then
                                        ' A failed length check skips this block silently, with no
                                        ' toast. It also misses the writes, the column write-back
                                        ' and its Update.
                                        Continue For
                                    End If

                                End If

                                If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then

                                    If Form1.vardynamicblockpropertiesBlPAM(13).value < TextBox5.Text / 2 + TextBox7.Text / 2 Then
                                        Continue For
                                    End If

                                End If

                            Catch ex As Exception

                            End Try

                            ' "Прямоугольник" (rectangle) plays the part of ComboBox6 index 0 and
                            ' "Круг" (circle) of index 1. Any other string leaves the pair
                            ' unchanged when the gating length is above 0.1.
                            Try
                                If Form1.vardynamicblockpropertiesBlPAM(15).value > 0.1 Then

                                    If strvidelpod = "Прямоугольник" Then Form1.vardynamicblockpropertiesBlPAM(35).value = TextBox7.Text * Form1.MASHTAB / 2
                                    If strvidelpod = "Прямоугольник" Then Form1.vardynamicblockpropertiesBlPAM(46).value = 1 / 10000 * Form1.MASHTAB

                                    If strvidelpod = "Круг" Then Form1.vardynamicblockpropertiesBlPAM(46).value = TextBox7.Text * Form1.MASHTAB / 2
                                    If strvidelpod = "Круг" Then Form1.vardynamicblockpropertiesBlPAM(35).value = 1 / 10000 * Form1.MASHTAB
                                Else
                                    Form1.vardynamicblockpropertiesBlPAM(35).value = 1 / 10000 * Form1.MASHTAB
                                    Form1.vardynamicblockpropertiesBlPAM(46).value = 1 / 10000 * Form1.MASHTAB
                                End If

                                If Form1.vardynamicblockpropertiesBlPAM(13).value > 0.1 Then

                                    If strvidelpod = "Прямоугольник" Then Form1.vardynamicblockpropertiesBlPAM(31).value = TextBox7.Text * Form1.MASHTAB / 2
                                    If strvidelpod = "Прямоугольник" Then Form1.vardynamicblockpropertiesBlPAM(44).value = 1 / 10000 * Form1.MASHTAB

                                    If strvidelpod = "Круг" Then Form1.vardynamicblockpropertiesBlPAM(44).value = TextBox7.Text * Form1.MASHTAB / 2
                                    If strvidelpod = "Круг" Then Form1.vardynamicblockpropertiesBlPAM(31).value = 1 / 10000 * Form1.MASHTAB
                                Else
                                    Form1.vardynamicblockpropertiesBlPAM(31).value = 1 / 10000 * Form1.MASHTAB
                                    Form1.vardynamicblockpropertiesBlPAM(44).value = 1 / 10000 * Form1.MASHTAB
                                End If

                            Catch ex As Exception

                            End Try


                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 38) = strsk
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 39) = strtk
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 31) = stropir


                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 27) = strvidprof
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 29) = strshirpr
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 28) = strvidelpod
                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 30) = CDbl(TextBox7.Text)

                        End If


                        ' Same checks and fallback as the single-block koffBL 50 branch, but the
                        ' pair is chosen from the block's shape string and each block is saved
                        ' through SOHRAN2023 inside the loop.
                        If Form1.koffBL = 50 Then


                            Try
                                If CDbl(TextBox5.Text) < CDbl(TextBox7.Text) Then
                                    Try : Dim nf As New ToastForm(rng.Next(2000, 2000), "Размеры подкоса не м.б. больше размера опоры!!!")
                                        nf.Height = rng.Next(100, 100)
                                        nf.Show() : Catch ex As Exception : End Try

                                    ' Same guard as in the koffBL 5 branch: the nested TextChanged
                                    ' does nothing, and Mozhno is reset at once.
                                    Mozhno = 1
                                    TextBox7.Text = TextBox5.Text
                                    Mozhno = 0
                                End If

                                If Form1.vardynamicblockpropertiesBlPAM(18).value > 0.1 Then

                                    If Form1.vardynamicblockpropertiesBlPAM(18).value < TextBox5.Text / 2 + TextBox7.Text / 2 Then
                                        Continue For
                                    End If

                                End If

                                If Form1.vardynamicblockpropertiesBlPAM(24).value > 0.1 Then

                                    If Form1.vardynamicblockpropertiesBlPAM(24).value < TextBox5.Text / 2 + TextBox7.Text / 2 Then
                                        Continue For
                                    End If

                                End If

                            Catch ex As Exception

                            End Try

                            ' b restarts at 1 for each block, then takes whatever TextBox7 holds
                            ' at that point, which may already have been clamped.
                            Dim b As Double = 1
                            Try : b = TextBox7.Text : Catch ex As Exception : End Try


                            ' A shape string other than these two writes nothing, but b is still
                            ' stored in column 30 and saved.
                            If strvidelpod = "Прямоугольник" Then Form1.vardynamicblockpropertiesBlPAM(13).value = b * Form1.MASHTAB / 2
                            If strvidelpod = "Прямоугольник" Then Form1.vardynamicblockpropertiesBlPAM(20).value = b * Form1.MASHTAB / 2


                            If strvidelpod = "Круг" Then Form1.vardynamicblockpropertiesBlPAM(15).value = b * Form1.MASHTAB / 2
                            If strvidelpod = "Круг" Then Form1.vardynamicblockpropertiesBlPAM(22).value = b * Form1.MASHTAB / 2

                            Корректировка_новая.masBLOCK2023(Form1.kolBLOK, 30) = b
                            Корректировка_новая.SOHRAN2023(Form1.BlockPAM, Form1.kolBLOK)

                        End If

                        ' Applied to each block that was not skipped by Continue For.
                        Form1.BlockPAM.Update()

                    Next

                    ' Runs once after every block has been processed, not once per block.
                    PROVERKA()
                    ' Setting kolBLOK to 2 keeps the next edit on the batch path. Without it, a
                    ' Kolvl of 1 would leave kolBLOK at 1 and send the next edit down the
                    ' single-block path.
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
