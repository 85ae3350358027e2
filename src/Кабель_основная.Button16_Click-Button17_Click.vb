' Handles the form's apply and undo buttons, routing each click by the mode value koffBL to one of
' three apply routines (PRIMENIT, PRIMENITG, PRIMENITTR) and one of three undo routines. The undo
' routines OTMENIT and OTMENITG copy the saved strings in the shared array svoistva back into text
' boxes, check boxes, toggle buttons, the grid DataGridView100 and combo boxes, and each mode
' reads its own array indexes. When sohr is 1, an undo ends by calling the matching apply routine
' and setting sohr back to 0, then shows a toast. GroupBox13 is hidden while controls are
' rewritten and shown again at the end, even after an error, and every handler here discards
' exceptions.
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Always runs the koffBL 3 apply routine, whatever mode is current.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Try
            PRIMENITG()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Try
            ' Mode 3 applies with PRIMENITG and mode 4 with PRIMENITTR. Any other value, such as 1
            ' or 2, falls through to PRIMENIT. Button17 uses the same split for undo.
            If koffBL = 3 Then
                PRIMENITG()
            Else
                If koffBL = 4 Then
                    PRIMENITTR()
                Else
                    PRIMENIT()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Restores the mode 1 and mode 2 controls from svoistva. Indexes 0 to 18 and 36 to 38 are read
    ''' for both modes, and indexes 19 to 35 and 39 to 42 only for mode 2. Index 2 is never read
    ''' here.
    ''' </summary>
    Private Sub OTMENIT()
        Try
            GroupBox13.Visible = False
            ' SvoistvIZM stays 1 while controls are written and is set back to 0 before the apply
            ' call. A bad index in this first block jumps to the outer Catch and leaves it at 1.
            SvoistvIZM = 1
            TextBox10.Text = svoistva(0)
            TextBox12.Text = svoistva(1)
            TextBox14.Text = svoistva(3)
            TextBox15.Text = svoistva(4)
            TextBox16.Text = svoistva(5)
            ' Only the exact string "1" checks a box. Any other value, including an empty string,
            ' clears it.
            If svoistva(6) = "1" Then
                CheckBox12.Checked = True
            Else
                CheckBox12.Checked = False
            End If
            If svoistva(7) = "1" Then
                CheckBox11.Checked = True
            Else
                CheckBox11.Checked = False
            End If
            If svoistva(8) = "1" Then
                CheckBox8.Checked = True
            Else
                CheckBox8.Checked = False
            End If
            If svoistva(9) = "1" Then
                CheckBox9.Checked = True
            Else
                CheckBox9.Checked = False
            End If
            If svoistva(10) = "1" Then
                CheckBox10.Checked = True
            Else
                CheckBox10.Checked = False
            End If
            TextBox21.Text = svoistva(11)
            TextBox20.Text = svoistva(12)
            TextBox17.Text = svoistva(13)
            TextBox18.Text = svoistva(14)
            TextBox19.Text = svoistva(15)
            ' Each of indexes 16 to 18 sets both the arrow image and the Tag: "1" gives Back with
            ' Tag "1", and anything else gives Forward with Tag "0".
            If svoistva(16) = "1" Then
                Button4.BackgroundImage = My.Resources.Back.ToBitmap
                Button4.Tag = "1"
            Else
                Button4.BackgroundImage = My.Resources.Forward.ToBitmap
                Button4.Tag = "0"
            End If
            If svoistva(17) = "1" Then
                Button5.BackgroundImage = My.Resources.Back.ToBitmap
                Button5.Tag = "1"
            Else
                Button5.BackgroundImage = My.Resources.Forward.ToBitmap
                Button5.Tag = "0"
            End If
            If svoistva(18) = "1" Then
                Button6.BackgroundImage = My.Resources.Back.ToBitmap
                Button6.Tag = "1"
            Else
                Button6.BackgroundImage = My.Resources.Forward.ToBitmap
                Button6.Tag = "0"
            End If
            Try
                ' Clearing first keeps rows from the last load from mixing with the restored ones.
                DataGridView100.Rows.Clear()
                Dim GLUBP As String = ""
                Dim trass As String = ""
                Dim msfg As String = svoistva(38)
                GLUBP = svoistva(36)
                trass = svoistva(37)
                ' Index 36 holds rows split by "^", with fields split by "*". A value of only
                ' asterisks, such as "**", counts as empty, so no rows are added and both extra
                ' columns are hidden.
                If GLUBP.Replace("*", "") <> "" Then
                    DataGridView100.Columns(2).Visible = True
                    ' In mode 1 column 3 stays hidden even when rows exist. Every other mode shows
                    ' it.
                    If koffBL = 1 Then
                        DataGridView100.Columns(3).Visible = False
                    Else
                        DataGridView100.Columns(3).Visible = True
                    End If
                    Dim Komments() As String = GLUBP.Split("^")
                    For i = 0 To Komments.Length - 1
                        DataGridView100.Rows.Add()
                        Dim ffg() As String = Komments(i).Split("*")
                        ' Example: "1.2*0.8^3.5" gives row 0 with column 1 "1.2" and column 2
                        ' "0.8", and row 1 with only column 1 "3.5". A third field is written to
                        ' column 3 only when it is not empty, and fields after the third are
                        ' ignored.
                        If ffg.Length = 1 Then
                            DataGridView100.Item(1, i).Value = ffg(0)
                        Else
                            DataGridView100.Item(1, i).Value = ffg(0)
                            DataGridView100.Item(2, i).Value = ffg(1)
                            If ffg.Length = 3 Then
                                If ffg(2) <> "" Then
                                    DataGridView100.Item(3, i).Value = ffg(2)
                                End If
                            End If
                        End If
                    Next
                    ' Clearing the current cell and the selection leaves no row highlighted after
                    ' the reload.
                    DataGridView100.CurrentCell = Nothing
                    DataGridView100.ClearSelection()
                Else
                    DataGridView100.Columns(2).Visible = False
                    DataGridView100.Columns(3).Visible = False
                End If
                ' An empty route value leaves ComboBox7 and the GroupBox13 caption as they are. A
                ' value not in the list is added to it, so it can be shown, and the caption warns
                ' about it.
                If trass <> "" Then
                    If ComboBox7.Items.Contains(trass) Then
                        ComboBox7.Text = trass
                        GroupBox13.Text = "Вариант трассы:"
                    Else
                        ComboBox7.Items.Add(trass)
                        ComboBox7.Text = trass
                        GroupBox13.Text = "Такого варианта нет в проекте!!!"
                    End If
                End If
                ' Unlike the route, an empty coupling value also clears the ComboBox10 selection
                ' and sets a "not chosen" caption.
                If msfg <> "" Then
                    If ComboBox10.Items.Contains(msfg) Then
                        ComboBox10.Text = msfg
                        GroupBox21.Text = "Вариант исполнения муфты:"
                    Else
                        ComboBox10.Items.Add(msfg)
                        ComboBox10.Text = msfg
                        GroupBox21.Text = "Такого варианта нет в базе!!!"
                    End If
                Else
                    GroupBox21.Text = "Не выбран вариант!!!"
                    ComboBox10.SelectedItem = Nothing
                End If
            Catch ex As Exception
            End Try
            Try
                Proverca()
            Catch ex As Exception
            End Try
            ' The extra fields exist only for mode 2, and ProvercaM runs after them. Its errors
            ' are caught separately so they do not skip the rest of the undo.
            If koffBL = 2 Then
                Try
                    TextBox26.Text = svoistva(19)
                    TextBox27.Text = svoistva(21)
                    If svoistva(22) = "1" Then
                        CheckBox15.Checked = True
                    Else
                        CheckBox15.Checked = False
                    End If
                    TextBox31.Text = svoistva(23)
                    TextBox28L1.Text = svoistva(24)
                    TextBox28P1.Text = svoistva(25)
                    TextBox28L11.Text = svoistva(26)
                    TextBox28L111.Text = svoistva(39)
                    TextBox28P11.Text = svoistva(27)
                    TextBox28P111.Text = svoistva(40)
                    TextBox28L12.Text = svoistva(28)
                    TextBox28P12.Text = svoistva(29)
                    TextBox28L2.Text = svoistva(30)
                    TextBox28P2.Text = svoistva(31)
                    TextBox28L21.Text = svoistva(32)
                    TextBox28L211.Text = svoistva(41)
                    TextBox28P21.Text = svoistva(33)
                    TextBox28P211.Text = svoistva(42)
                    TextBox28L22.Text = svoistva(34)
                    TextBox28P22.Text = svoistva(35)
                    Try
                        ProvercaM()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            End If
            SvoistvIZM = 0
            ' sohr set to 1 makes the undo re-apply the restored values through PRIMENIT. If
            ' PRIMENIT throws, the jump to Catch skips the reset and sohr stays 1.
            If sohr = 1 Then
                PRIMENIT()
                sohr = 0
            End If
            Try
                ' Random.Next returns its lower bound when both bounds are equal, so the toast
                ' always gets 2000 and a height of 100.
                Dim ToastForm As New ToastForm(rng.Next(2000, 2000), "Изменения отменены!!!") With {.Height = rng.Next(100, 100)}
                ToastForm.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ' This line sits outside the outer Try, so the group box reappears even when the restore
        ' failed partway.
        GroupBox13.Visible = True
    End Sub
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Try
            OTMENIT()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Try
            OTMENIT()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The mode 3 version of OTMENIT uses a different index layout: 0 to 7 and 9 to 14, 16 when
    ''' TextBox28 is shown, 17 for the grid rows and 37 for the route. It does not touch SvoistvIZM
    ''' and calls neither Proverca nor the coupling combo box.
    ''' </summary>
    Private Sub OTMENITG()
        Try
            GroupBox13.Visible = False
            TextBox10G.Text = svoistva(0)
            TextBox12G.Text = svoistva(1)
            TextBox13G.Text = svoistva(2)
            TextBox14G.Text = svoistva(3)
            TextBox15G.Text = svoistva(4)
            TextBox16G.Text = svoistva(5)
            ' TextBox44 gets index 6 in both branches. Index 16 is written only while TextBox28 is
            ' visible.
            If Not TextBox28.Visible Then
                TextBox44.Text = svoistva(6)
            Else
                TextBox44.Text = svoistva(6)
                TextBox28.Text = svoistva(16)
            End If
            If svoistva(7) = "1" Then
                CheckBox1GS.Checked = True
            Else
                CheckBox1GS.Checked = False
            End If
            If svoistva(9) = "1" Then
                CheckBox3GS.Checked = True
            Else
                CheckBox3GS.Checked = False
            End If
            TextBox4GS.Text = svoistva(10)
            TextBox5GS.Text = svoistva(11)
            TextBox6GS.Text = svoistva(12)
            TextBox7GS.Text = svoistva(13)
            TextBox8GS.Text = svoistva(14)
            Try
                DataGridView100.Rows.Clear()
                Dim GLUBP As String = ""
                Dim trass As String = ""
                GLUBP = svoistva(17)
                trass = svoistva(37)
                ' Unlike OTMENIT, any non-empty string, even one of only asterisks, builds rows.
                ' Only columns 1 and 2 are filled, and column 3's visibility is left as it was.
                If GLUBP <> "" Then
                    DataGridView100.Columns(2).Visible = True
                    Dim Komments() As String = GLUBP.Split("^")
                    For i = 0 To Komments.Length - 1
                        DataGridView100.Rows.Add()
                        Dim ffg() As String = Komments(i).Split("*")
                        If ffg.Length = 1 Then
                            DataGridView100.Item(1, i).Value = ffg(0)
                        Else
                            DataGridView100.Item(1, i).Value = ffg(0)
                            DataGridView100.Item(2, i).Value = ffg(1)
                        End If
                    Next
                    DataGridView100.CurrentCell = Nothing
                    DataGridView100.ClearSelection()
                Else
                    DataGridView100.Columns(2).Visible = False
                End If
                If trass <> "" Then
                    If ComboBox7.Items.Contains(trass) Then
                        ComboBox7.Text = trass
                        GroupBox13.Text = "Вариант трассы:"
                    Else
                        ComboBox7.Items.Add(trass)
                        ComboBox7.Text = trass
                        GroupBox13.Text = "Такого варианта нет в проекте!!!"
                    End If
                End If
            Catch ex As Exception
            End Try
            ' Same re-apply rule as OTMENIT, but through PRIMENITG.
            If sohr = 1 Then
                PRIMENITG()
                sohr = 0
            End If
            Try
                Dim ToastForm As New ToastForm(rng.Next(2000, 2000), "Изменения отменены!!!") With {.Height = rng.Next(100, 100)}
                ToastForm.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        GroupBox13.Visible = True
    End Sub
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Try
            OTMENITG()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Mode 3 undoes with OTMENITG and mode 4 with OTMENITTR. Any other mode uses OTMENIT, which
    ''' handles modes 1 and 2 itself.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Try
            If koffBL = 3 Then
                OTMENITG()
            Else
                If koffBL = 4 Then
                    OTMENITTR()
                Else
                    OTMENIT()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
