' Filters and normalises keyboard input for a set of numeric text boxes on Form2, and clears
' results that depend on them. KeyPress handlers let through only digits, comma, period and
' backspace, and some of them also allow the minus sign. The TextChanged handlers rewrite every
' period as a comma. After an edit to TextBox26, 27, 32, 1 or 2, the handler empties
' DataGridView11, 12 and 15, hides the result controls, blanks DataGridView17's data columns,
' resets labels, counters and REZKOF, and then calls Obnovlenie. Most steps sit in their own Try
' with an empty Catch, so a failure is swallowed and the next block still runs. TextBox35 is kept
' at or below TextBox32, and TextBox36 shows the remainder.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filters keystrokes for TextBox20. A character that is not a digit, comma or period is
    ''' cancelled by setting Handled, except backspace, which must pass so the user can delete.
    ''' Minus is not accepted here.
    ''' </summary>
    Private Sub TextBox20_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox20.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            ' Backspace arrives as character 8, the same code as Keys.Back, so ChrW(Keys.Back)
            ' matches it.
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter as TextBox20, but the minus sign also passes, so negative values can be typed.
    ''' </summary>
    Private Sub TextBox26_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox26.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Normalises the decimal separator, then wipes every result derived from the old value so
    ''' nothing out of date stays on screen, and finally calls Obnovlenie.
    ''' </summary>
    Private Sub TextBox26_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox26.TextChanged
        Try
            ' The caret is saved first because assigning Text moves it back to the start. Replace
            ' keeps the length unchanged, so the saved index still points to the same place:
            ' typing '3.' with the caret at 2 gives '3,' with the caret at 2.
            Dim vTextBox As Integer = TextBox26.SelectionStart
            If TextBox26.Text.Contains(".") = True Then
                ' Assigning Text raises TextChanged again inside this handler. On that nested pass
                ' no period is left, so the replacement is skipped and only the reset steps
                ' repeat.
                TextBox26.Text = TextBox26.Text.Replace(".", ",")
                TextBox26.SelectionStart = vTextBox
            End If
        Catch ex As Exception

        End Try
        Try
            Try
                ' Results from the previous input are emptied and their display controls hidden. A
                ' failure partway through skips the remaining lines of this block only.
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
        Catch ex As Exception

        End Try


        Try
            ' kr is the last row index. With no rows it is -1 and the loop never runs; 3 rows give
            ' ii = 0, 1, 2.
            Dim kr As Integer = DataGridView17.Rows.Count - 1
            For ii = 0 To kr
                ' Columns 1 to 9 are blanked and column 0 keeps its content. If the grid has fewer
                ' than ten columns, the first missing cell throws and the Catch also skips the two
                ' counter resets below.
                DataGridView17.Item(1, ii).Value = ""
                DataGridView17.Item(2, ii).Value = ""
                DataGridView17.Item(3, ii).Value = ""
                DataGridView17.Item(4, ii).Value = ""
                DataGridView17.Item(5, ii).Value = ""
                DataGridView17.Item(6, ii).Value = ""
                DataGridView17.Item(7, ii).Value = ""
                DataGridView17.Item(8, ii).Value = ""
                DataGridView17.Item(9, ii).Value = ""
            Next ii
            ' TextBox54 and TextBox49 go back to '0' only after every row has been cleared.
            TextBox54.Text = "0"
            TextBox49.Text = "0"
        Catch

        End Try


        Try
            ' REZKOF goes back to 0 and three toolbar items are hidden. An exception on these
            ' lines skips the label and picture resets nested below.
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                ' The eight result labels show only ' = ' again, and Label63 gets its prompt text
                ' back in black, replacing whatever colour it had.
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
            Catch

            End Try
            Try
                ' Hides the eight PictureBoxes. Because this has its own Try, it still runs when
                ' the label resets above fail.
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch

            End Try


        Catch ex As Exception

        End Try

        Try
            ' Obnovlenie runs in its own Try after all resets, so it is called even when an
            ' earlier block failed, and any exception it throws is swallowed.
            Obnovlenie()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same keystroke filter as TextBox26, minus sign included.
    ''' </summary>
    Private Sub TextBox27_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox27.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Identical to TextBox26_TextChanged but acts on TextBox27. A change to either box clears the
    ''' same set of results.
    ''' </summary>
    Private Sub TextBox27_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox27.TextChanged
        Try
            Dim vTextBox As Integer = TextBox27.SelectionStart
            If TextBox27.Text.Contains(".") = True Then
                TextBox27.Text = TextBox27.Text.Replace(".", ",")
                TextBox27.SelectionStart = vTextBox
            End If
        Catch ex As Exception

        End Try
        Try
            Try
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
        Catch ex As Exception

        End Try

        Try
            Dim kr As Integer = DataGridView17.Rows.Count - 1
            For ii = 0 To kr
                DataGridView17.Item(1, ii).Value = ""
                DataGridView17.Item(2, ii).Value = ""
                DataGridView17.Item(3, ii).Value = ""
                DataGridView17.Item(4, ii).Value = ""
                DataGridView17.Item(5, ii).Value = ""
                DataGridView17.Item(6, ii).Value = ""
                DataGridView17.Item(7, ii).Value = ""
                DataGridView17.Item(8, ii).Value = ""
                DataGridView17.Item(9, ii).Value = ""
            Next ii
            TextBox54.Text = "0"
            TextBox49.Text = "0"
        Catch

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
            Catch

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
            Catch

            End Try


        Catch ex As Exception

        End Try

        ' As for TextBox26, the refresh runs regardless of failures in the resets above.
        Try
            Obnovlenie()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same filter as TextBox20, without minus.
    ''' </summary>
    Private Sub TextBox28_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox28.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The Handles clause, not the method name, wires this filter to TextBox32, so the missing
    ''' underscore in the name has no effect.
    ''' </summary>
    Private Sub TextBox32KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox32.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same normalise-and-reset sequence as TextBox26_TextChanged, driven by TextBox32. TextBox32's
    ''' value is also the upper bound that TextBox35_TextChanged enforces.
    ''' </summary>
    Private Sub TextBox32_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox32.TextChanged
        Try
            Dim vTextBox As Integer = TextBox32.SelectionStart
            If TextBox32.Text.Contains(".") = True Then
                TextBox32.Text = TextBox32.Text.Replace(".", ",")
                TextBox32.SelectionStart = vTextBox
            End If
        Catch ex As Exception

        End Try
        Try
            Try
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
        Catch ex As Exception

        End Try


        ' Same DataGridView17 blanking as in the other handlers. With 0 rows, only the two
        ' counters are reset.
        Try
            Dim kr As Integer = DataGridView17.Rows.Count - 1
            For ii = 0 To kr
                DataGridView17.Item(1, ii).Value = ""
                DataGridView17.Item(2, ii).Value = ""
                DataGridView17.Item(3, ii).Value = ""
                DataGridView17.Item(4, ii).Value = ""
                DataGridView17.Item(5, ii).Value = ""
                DataGridView17.Item(6, ii).Value = ""
                DataGridView17.Item(7, ii).Value = ""
                DataGridView17.Item(8, ii).Value = ""
                DataGridView17.Item(9, ii).Value = ""
            Next ii
            TextBox54.Text = "0"
            TextBox49.Text = "0"
        Catch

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
            Catch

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
            Catch

            End Try


        Catch ex As Exception

        End Try

        Try
            Obnovlenie()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox35 accepts no minus, so typed values cannot go below zero. The upper limit is applied
    ''' in TextBox35_TextChanged.
    ''' </summary>
    Private Sub TextBox35_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox35.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps TextBox35 no larger than TextBox32 and shows the remainder in TextBox36.
    ''' </summary>
    Private Sub TextBox35_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox35.TextChanged
        Try

            ' Unlike the other handlers, this always reassigns Text, even when there is no period.
            ' The caret is therefore moved to the end further down rather than restored to a saved
            ' index.
            TextBox35.Text = TextBox35.Text.Replace(".", ",")
            ' A leading comma gets a zero in front, so ',5' becomes '0,5'. When the box is empty,
            ' Substring(0, 1) throws and the Catch leaves TextBox36 as it was.
            If TextBox35.Text.Substring(0, 1) = "," Then TextBox35.Text = "0" + TextBox35.Text

            ' CDbl parses with the current culture, so the comma text reads as a decimal only
            ' where the comma is the decimal separator. A non-numeric TextBox32 throws here and
            ' skips the rest.
            If CDbl(TextBox35.Text) > CDbl(TextBox32.Text) Then
                ' A value above TextBox32 is replaced by TextBox32's text, so 12 with TextBox32 =
                ' 10 becomes 10, and the remainder becomes '0'.
                TextBox35.Text = TextBox32.Text
                TextBox36.Text = "0"
            Else
                ' Otherwise the remainder is TextBox32 minus TextBox35 with two decimals: 10 and
                ' 3,5 give 6,50 under a comma-decimal culture.
                TextBox36.Text = Format(CDbl(TextBox32.Text) - CDbl(TextBox35.Text), "0.00")
            End If
            ' Assigning Text above reset the caret, so it is moved to the end and focus is
            ' returned, letting typing continue after the last character.
            TextBox35.SelectionStart = TextBox35.TextLength
            TextBox35.Focus()
        Catch
        End Try

    End Sub

    Private Sub TextBox36_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox36.KeyPress

    End Sub

    Private Sub TextBox36_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox36.TextChanged

    End Sub


    ''' <summary>
    ''' Same filter as TextBox26, minus included.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same as TextBox26_TextChanged, except that it also switches TabControl4 back to its first
    ''' tab and that Obnovlenie sits inside the REZKOF block.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged
        Try
            Dim vTextBox As Integer = TextBox1.SelectionStart
            If TextBox1.Text.Contains(".") = True Then
                TextBox1.Text = TextBox1.Text.Replace(".", ",")
                TextBox1.SelectionStart = vTextBox
            End If
        Catch ex As Exception

        End Try


        Try
            ' The first tab is selected before the grids are cleared. A single Try covers this
            ' whole block, so a failure here skips the clearing lines after it.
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
            Dim kr As Integer = DataGridView17.Rows.Count - 1
            For ii = 0 To kr
                DataGridView17.Item(1, ii).Value = ""
                DataGridView17.Item(2, ii).Value = ""
                DataGridView17.Item(3, ii).Value = ""
                DataGridView17.Item(4, ii).Value = ""
                DataGridView17.Item(5, ii).Value = ""
                DataGridView17.Item(6, ii).Value = ""
                DataGridView17.Item(7, ii).Value = ""
                DataGridView17.Item(8, ii).Value = ""
                DataGridView17.Item(9, ii).Value = ""
            Next ii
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
            Catch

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
            Catch

            End Try


            ' This call is nested in the REZKOF Try. If REZKOF or the toolbar lines throw,
            ' Obnovlenie is skipped for this box.
            Try
                Obnovlenie()
            Catch

            End Try
        Catch

        End Try


    End Sub

    ''' <summary>
    ''' Same filter as TextBox1, minus included.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors TextBox1_TextChanged step for step for TextBox2, including the tab switch and the
    ''' nested Obnovlenie call.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox2.TextChanged

        Try
            Dim vTextBox As Integer = TextBox2.SelectionStart
            If TextBox2.Text.Contains(".") = True Then
                TextBox2.Text = TextBox2.Text.Replace(".", ",")
                TextBox2.SelectionStart = vTextBox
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
            Dim kr As Integer = DataGridView17.Rows.Count - 1
            For ii = 0 To kr
                DataGridView17.Item(1, ii).Value = ""
                DataGridView17.Item(2, ii).Value = ""
                DataGridView17.Item(3, ii).Value = ""
                DataGridView17.Item(4, ii).Value = ""
                DataGridView17.Item(5, ii).Value = ""
                DataGridView17.Item(6, ii).Value = ""
                DataGridView17.Item(7, ii).Value = ""
                DataGridView17.Item(8, ii).Value = ""
                DataGridView17.Item(9, ii).Value = ""
            Next ii
            TextBox54.Text = "0"
            TextBox49.Text = "0"
        Catch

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
            Catch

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
            Catch

            End Try


            ' As for TextBox1, this refresh runs only when the REZKOF and toolbar lines above
            ' succeed.
            Try
                Obnovlenie()
            Catch

            End Try
        Catch

        End Try


    End Sub

    ''' <summary>
    ''' Same keystroke filter as TextBox1 and TextBox2, minus allowed.
    ''' </summary>
    Private Sub TextBox3_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub
End Class
