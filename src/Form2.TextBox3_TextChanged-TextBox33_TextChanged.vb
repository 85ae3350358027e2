' Filters keystrokes and normalises typed numbers for a group of input boxes on the form, then
' either clears old results or recalculates. Each KeyPress handler accepts only digits, comma,
' period and Backspace, and some boxes also accept minus. The TextChanged handlers turn periods
' into commas so every value uses a comma as the decimal separator. Edits to TextBox3–TextBox6
' clear the result grids, pictures and labels, zero REZKOF and call Obnovlenie; edits to
' TextBox18, TextBox59, TextBox24 and TextBox33 move the caret to the end and call ARMATURA. Each
' step has its own Try with an empty Catch, so a failure in one step does not stop the steps after
' it.
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing
Imports DColor = System.Drawing.Color
Imports System.Environment
Imports System.Security.Cryptography
Imports System.Data.SqlServerCe
Imports System.Drawing

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every edit of TextBox3. Replacing the period assigns Text again, which raises this
    ''' handler a second time. That second pass finds no period, so it skips the replace but repeats
    ''' all the resets below.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        Try
            Dim curPos As Integer
            ' Assigning Text moves the caret, so its position is saved first. Swapping "." for ","
            ' keeps the length the same, so the saved index still points to the same place. For
            ' example, the caret after "1." stays after "1,".
            curPos = Me.TextBox3.SelectionStart
            If Me.TextBox3.Text.Contains(".") Then
                Me.TextBox3.Text = Me.TextBox3.Text.Replace(".", ",")
                Me.TextBox3.SelectionStart = curPos
            End If
        Catch ex As Exception
        End Try

        ' Any input change makes earlier results stale. This block goes back to the first tab,
        ' empties three result grids and the picture, and hides the slider, the two extra boxes,
        ' Button7 and DataGridView16.
        Try
            TabControl4.SelectedIndex = 0
            DataGridView11.Rows.Clear()
            DataGridView12.Rows.Clear()
            DataGridView15.Rows.Clear()
            PictureBox1.Image = Nothing
            TrackBar1.Visible = False
            TextBox35.Visible = False
            TextBox36.Visible = False
            Button7.Visible = False
            DataGridView16.Visible = False
        Catch ex As Exception
        End Try

        Try
            ' Blanks columns 1 to 9 in every row and keeps column 0. All of this shares one Try
            ' with the two TextBox assignments after the loop. If a cell access throws, the rows
            ' not yet reached and TextBox54/TextBox49 are left unchanged.
            For i1 As Integer = 0 To DataGridView17.Rows.Count - 1 Step +1
                DataGridView17(1, i1).Value = ""
                DataGridView17(2, i1).Value = ""
                DataGridView17(3, i1).Value = ""
                DataGridView17(4, i1).Value = ""
                DataGridView17(5, i1).Value = ""
                DataGridView17(6, i1).Value = ""
                DataGridView17(7, i1).Value = ""
                DataGridView17(8, i1).Value = ""
                DataGridView17(9, i1).Value = ""
            Next 'проход по строкам

            TextBox54.Text = "0"
            TextBox49.Text = "0"
        Catch ex As Exception
        End Try

        Try
            ' REZKOF is zeroed together with the toolbar items being hidden. The nested Try blocks
            ' below then reset the eight result labels to " = " and the check message
            ' independently of each other.
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "

                ' The message asks the user to run the check again, in black, because the old
                ' check no longer matches the edited input.
                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch ex As Exception
            End Try
            Try
                ' Hides the eight check-result pictures so no stale pass or fail marks stay on
                ' screen.
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch ex As Exception
            End Try

            Try
                ' Obnovlenie is called only after all the resets above have run.
                Call Obnovlenie()
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
        Try
            If TextBox3.Text <> "" Then
                ' The string is compared to a number, so the text is converted to a number at run
                ' time. "-5" and "-7" give "-10", and "-4" or "3" give "-5". Text that cannot be
                ' converted, such as a lone "-", throws. The Catch then leaves TextBox34
                ' unchanged.
                If TextBox3.Text <= -5 Then
                    ' Setting TextBox34 raises TextBox34_TextChanged, which normalises that value
                    ' in turn.
                    TextBox34.Text = "-10"
                Else
                    TextBox34.Text = "-5"
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Any key other than a digit, comma, period, minus or Backspace is marked Handled and never
    ''' inserted. The filter does not limit how many separators or minus signs are typed, or where
    ''' they go.
    ''' </summary>
    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does the same period swap and the same reset sequence as TextBox3, but does not set the
    ''' TextBox34 default.
    ''' </summary>
    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        Try
            Dim curPos As Integer
            curPos = Me.TextBox4.SelectionStart
            If Me.TextBox4.Text.Contains(".") Then
                Me.TextBox4.Text = Me.TextBox4.Text.Replace(".", ",")
                Me.TextBox4.SelectionStart = curPos
            End If
        Catch ex As Exception
        End Try
        Try
            TabControl4.SelectedIndex = 0
            DataGridView11.Rows.Clear()
            DataGridView12.Rows.Clear()
            DataGridView15.Rows.Clear()
            PictureBox1.Image = Nothing
            TrackBar1.Visible = False
            TextBox35.Visible = False
            TextBox36.Visible = False
            Button7.Visible = False
            DataGridView16.Visible = False
        Catch ex As Exception
        End Try

        Try
            For i1 As Integer = 0 To DataGridView17.Rows.Count - 1 Step +1
                DataGridView17(1, i1).Value = ""
                DataGridView17(2, i1).Value = ""
                DataGridView17(3, i1).Value = ""
                DataGridView17(4, i1).Value = ""
                DataGridView17(5, i1).Value = ""
                DataGridView17(6, i1).Value = ""
                DataGridView17(7, i1).Value = ""
                DataGridView17(8, i1).Value = ""
                DataGridView17(9, i1).Value = ""
            Next 'проход по строкам
            TextBox54.Text = "0"
            TextBox49.Text = "0"
        Catch ex As Exception
        End Try

        Try
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "

                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch ex As Exception
            End Try
            Try
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch ex As Exception
            End Try

            Try
                Call Obnovlenie()
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same key filter as TextBox4, minus sign included.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same normalise-and-reset sequence as TextBox4 for TextBox5.
    ''' </summary>
    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        Try
            Dim curPos As Integer
            curPos = Me.TextBox5.SelectionStart
            If Me.TextBox5.Text.Contains(".") Then
                Me.TextBox5.Text = Me.TextBox5.Text.Replace(".", ",")
                Me.TextBox5.SelectionStart = curPos
            End If
        Catch ex As Exception
        End Try
        Try
            TabControl4.SelectedIndex = 0
            DataGridView11.Rows.Clear()
            DataGridView12.Rows.Clear()
            DataGridView15.Rows.Clear()
            PictureBox1.Image = Nothing
            TrackBar1.Visible = False
            TextBox35.Visible = False
            TextBox36.Visible = False
            Button7.Visible = False
            DataGridView16.Visible = False
        Catch ex As Exception
        End Try

        Try
            For i1 As Integer = 0 To DataGridView17.Rows.Count - 1 Step +1
                DataGridView17(1, i1).Value = ""
                DataGridView17(2, i1).Value = ""
                DataGridView17(3, i1).Value = ""
                DataGridView17(4, i1).Value = ""
                DataGridView17(5, i1).Value = ""
                DataGridView17(6, i1).Value = ""
                DataGridView17(7, i1).Value = ""
                DataGridView17(8, i1).Value = ""
                DataGridView17(9, i1).Value = ""
            Next 'проход по строкам
            TextBox54.Text = "0"
            TextBox49.Text = "0"
        Catch ex As Exception
        End Try

        Try
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "

                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch ex As Exception
            End Try
            Try
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch ex As Exception
            End Try

            Try
                Call Obnovlenie()
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same key filter, minus sign included.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same reset sequence sits inside an outer Try here. After it, a TextBox6-specific update
    ''' to DataGridView14 follows.
    ''' </summary>
    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        Try
            Try
                Dim curPos As Integer
                curPos = Me.TextBox6.SelectionStart
                If Me.TextBox6.Text.Contains(".") Then
                    Me.TextBox6.Text = Me.TextBox6.Text.Replace(".", ",")
                    Me.TextBox6.SelectionStart = curPos
                End If
            Catch ex As Exception
            End Try
            Try
                TabControl4.SelectedIndex = 0
                DataGridView11.Rows.Clear()
                DataGridView12.Rows.Clear()
                DataGridView15.Rows.Clear()
                PictureBox1.Image = Nothing
                TrackBar1.Visible = False
                TextBox35.Visible = False
                TextBox36.Visible = False
                Button7.Visible = False
                DataGridView16.Visible = False
            Catch ex As Exception
            End Try

            Try
                For i1 As Integer = 0 To DataGridView17.Rows.Count - 1 Step +1
                    DataGridView17(1, i1).Value = ""
                    DataGridView17(2, i1).Value = ""
                    DataGridView17(3, i1).Value = ""
                    DataGridView17(4, i1).Value = ""
                    DataGridView17(5, i1).Value = ""
                    DataGridView17(6, i1).Value = ""
                    DataGridView17(7, i1).Value = ""
                    DataGridView17(8, i1).Value = ""
                    DataGridView17(9, i1).Value = ""
                Next 'проход по строкам

                TextBox54.Text = "0"
                TextBox49.Text = "0"
            Catch ex As Exception
            End Try

            Try
                REZKOF = 0
                ToolStripButton29.Visible = False
                ToolStripSeparator18.Visible = False
                ToolStripButton8.Visible = False
                Try
                    Label52.Text = " = "
                    Label54.Text = " = "
                    Label64.Text = " = "
                    Label65.Text = " = "
                    Label61.Text = " = "
                    Label62.Text = " = "
                    Label67.Text = " = "
                    Label66.Text = " = "

                    Label63.Text = "Выполни проверку!"
                    Label63.ForeColor = Color.Black
                Catch ex As Exception
                End Try
                Try
                    PictureBox8.Visible = False
                    PictureBox10.Visible = False
                    PictureBox13.Visible = False
                    PictureBox12.Visible = False
                    PictureBox15.Visible = False
                    PictureBox14.Visible = False
                    PictureBox11.Visible = False
                    PictureBox9.Visible = False
                Catch ex As Exception
                End Try

                Try
                    Call Obnovlenie()
                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try
            Try
                ' "And" evaluates both conditions. The cell is written only when the grid has
                ' exactly 8 rows, so row index 6 exists.
                If TextBox6.Text <> "" And DataGridView14.RowCount = 8 Then
                    ' Assigning the string to a Double converts it at run time. A partial entry
                    ' such as "-" throws, and the cell keeps its old value.
                    Dim rrs1 As Double = TextBox6.Text.Replace(".", ",")
                    ' The threshold is strict. 20 gives "1,6", while 15 or 10 give "1,3".
                    If rrs1 > 15 Then
                        DataGridView14(1, 6).Value = "1,6"
                    Else
                        DataGridView14(1, 6).Value = "1,3"
                    End If
                End If
            Catch ex As Exception
            End Try


        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Same key filter, minus sign included, so the default "-10" or "-5" set by TextBox3 can also
    ''' be typed by hand.
    ''' </summary>
    Private Sub TextBox34_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox34.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox34_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox34.TextChanged
        Try
            ' Periods become commas on every change, whether the text was typed or set by code.
            TextBox34.Text = TextBox34.Text.Replace(".", ",")
            ' A leading comma gets a zero, so ",5" becomes "0,5". An empty box makes Substring
            ' throw, and the Catch skips the rest. The second TextChanged raised by this
            ' assignment sees "0" first and adds nothing.
            If TextBox34.Text.Substring(0, 1) = "," Then
                TextBox34.Text = "0" + TextBox34.Text
            End If
            ' Adding the zero shifts the text, so while the box has focus the caret is put at the
            ' end instead of at its old position.
            If TextBox34.Focused Then
                TextBox34.SelectionStart = TextBox34.TextLength
                TextBox34.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''''''''АРМАТУРА
    Private Sub TextBox18_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox18.KeyPress
        ' Minus is not accepted here, so these reinforcement boxes take only unsigned values from
        ' the keyboard.
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike TextBox3–TextBox6, the caret goes to the end on every change, and Focus pulls input
    ''' to this box even when the text was set by code. When a period is replaced, the assignment
    ''' re-enters this handler, so ARMATURA runs twice for that keystroke: once inside with the
    ''' comma text, then again here.
    ''' </summary>
    Private Sub TextBox18_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox18.TextChanged
        Try
            TextBox18.Text = TextBox18.Text.Replace(".", ",")
            TextBox18.SelectionStart = TextBox18.TextLength
            TextBox18.Focus()
        Catch ex As Exception
        End Try
        Try
            ' ARMATURA recalculates from the current inputs after each edit. Any exception it
            ' throws is swallowed.
            Call ARMATURA()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same unsigned key filter as TextBox18.
    ''' </summary>
    Private Sub TextBox59_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox59.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same normalise, caret-to-end and ARMATURA sequence as TextBox18.
    ''' </summary>
    Private Sub TextBox59_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox59.TextChanged
        Try
            TextBox59.Text = TextBox59.Text.Replace(".", ",")
            TextBox59.SelectionStart = TextBox59.TextLength
            TextBox59.Focus()
        Catch ex As Exception
        End Try
        Try
            Call ARMATURA()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same unsigned key filter as TextBox18.
    ''' </summary>
    Private Sub TextBox24_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox24.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Before recalculating, hides the eight check pictures and restores the "run the check"
    ''' prompt. A change to this value makes the earlier check result stale, which TextBox18 and
    ''' TextBox59 do not handle.
    ''' </summary>
    Private Sub TextBox24_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox24.TextChanged
        Try
            PictureBox8.Visible = False
            PictureBox10.Visible = False
            PictureBox13.Visible = False
            PictureBox12.Visible = False
            PictureBox15.Visible = False
            PictureBox14.Visible = False
            PictureBox11.Visible = False
            PictureBox9.Visible = False
            Label63.Text = "Выполни проверку!"
            Label63.ForeColor = Color.Black
        Catch ex As Exception
        End Try
        Try
            ' Same period-to-comma swap and forced caret-to-end as TextBox18. A replacement
            ' re-enters the handler, so the resets and ARMATURA run twice.
            TextBox24.Text = TextBox24.Text.Replace(".", ",")
            TextBox24.SelectionStart = TextBox24.TextLength
            TextBox24.Focus()
        Catch ex As Exception
        End Try
        Try
            Call ARMATURA()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same unsigned key filter as TextBox18.
    ''' </summary>
    Private Sub TextBox33_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox33.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same sequence as TextBox24: clear the check marks and prompt, normalise the
    ''' separator, then recalculate through ARMATURA.
    ''' </summary>
    Private Sub TextBox33_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox33.TextChanged
        Try
            PictureBox8.Visible = False
            PictureBox10.Visible = False
            PictureBox13.Visible = False
            PictureBox12.Visible = False
            PictureBox15.Visible = False
            PictureBox14.Visible = False
            PictureBox11.Visible = False
            PictureBox9.Visible = False

            Label63.Text = "Выполни проверку!"
            Label63.ForeColor = Color.Black
        Catch ex As Exception
        End Try
        Try
            ' If a period was present, assigning the comma text re-raises this handler before the
            ' caret and ARMATURA lines below run.
            TextBox33.Text = TextBox33.Text.Replace(".", ",")
            TextBox33.SelectionStart = TextBox33.TextLength
            TextBox33.Focus()
        Catch ex As Exception
        End Try
        Try
            Call ARMATURA()
        Catch ex As Exception
        End Try

    End Sub


End Class
