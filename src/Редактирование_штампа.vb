' A form for editing a stamp that keeps ten rows of data: six combo boxes (ComboBox1–ComboBox6)
' and four text boxes (TextBox2–TextBox5). Each row has a "Да" flag combo box and a date text box.
' Button8 fills or clears the flags and Button2 fills the dates, and both use the same rule: a row
' counts only when its source field is non-empty. Closing the form, through the window frame or
' through ToolStripButton2, disposes this instance and shows Form10.
Partial Public Class Редактирование_штампа
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The close is cancelled with e.Cancel, and the form is hidden and disposed by hand, so the
    ''' form is removed either way before Form10 is shown.
    ''' </summary>
    Private Sub Редактирование_штампа_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel As Boolean = True
        Me.Hide()
        e.Cancel = True
        Me.Dispose()
        Form10.Show()
    End Sub

    ''' <summary>
    ''' Me.Close raises the FormClosing handler above, which already hides, disposes and shows
    ''' Form10, so the Dispose and Show calls that follow repeat that work.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Dim cancel As Boolean = True
        Me.Close()
        Me.Dispose()
        Form10.Show()
    End Sub

    ''' <summary>
    ''' Works as a toggle for all ten flags together. A click while any flag reads "Да" clears every
    ''' flag. Otherwise, each flag whose source field has text is set to "Да".
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Example: ComboBox1 is filled and ComboBox2 is empty, with no flags set. The first click
        ' sets ComboBox7 to "Да" and leaves ComboBox12 blank. The second click finds ComboBox7 at
        ' "Да", so it clears all ten flags and returns.
        If ComboBox7.Text = "Да" Or ComboBox12.Text = "Да" Or ComboBox13.Text = "Да" Or ComboBox14.Text = "Да" Or ComboBox15.Text = "Да" Or ComboBox16.Text = "Да" Or ComboBox8.Text = "Да" Or ComboBox9.Text = "Да" Or ComboBox10.Text = "Да" Or ComboBox11.Text = "Да" Then
            ComboBox7.Text = ""
            ComboBox8.Text = ""
            ComboBox9.Text = ""
            ComboBox10.Text = ""
            ComboBox11.Text = ""
            ComboBox12.Text = ""
            ComboBox13.Text = ""
            ComboBox14.Text = ""
            ComboBox15.Text = ""
            ComboBox16.Text = ""
            Return
        End If
        ' Execution reaches here only when no flag is "Да", so the inner test always takes its
        ' Else branch, and a filled source always gets "Да". An empty source gets a blank flag.
        If ComboBox1.Text <> "" Then
            If ComboBox7.Text = "Да" Then
                ComboBox7.Text = ""
            Else
                ComboBox7.Text = "Да"
            End If
        Else
            ComboBox7.Text = ""
        End If
        If ComboBox2.Text <> "" Then
            If ComboBox12.Text = "Да" Then
                ComboBox12.Text = ""
            Else
                ComboBox12.Text = "Да"
            End If
        Else
            ComboBox12.Text = ""
        End If
        If ComboBox3.Text <> "" Then
            If ComboBox13.Text = "Да" Then
                ComboBox13.Text = ""
            Else
                ComboBox13.Text = "Да"
            End If
        Else
            ComboBox13.Text = ""
        End If
        If ComboBox4.Text <> "" Then
            If ComboBox14.Text = "Да" Then
                ComboBox14.Text = ""
            Else
                ComboBox14.Text = "Да"
            End If
        Else
            ComboBox14.Text = ""
        End If
        If ComboBox5.Text <> "" Then
            If ComboBox15.Text = "Да" Then
                ComboBox15.Text = ""
            Else
                ComboBox15.Text = "Да"
            End If
        Else
            ComboBox15.Text = ""
        End If
        If ComboBox6.Text <> "" Then
            If ComboBox16.Text = "Да" Then
                ComboBox16.Text = ""
            Else
                ComboBox16.Text = "Да"
            End If
        Else
            ComboBox16.Text = ""
        End If
        ' The four text-box rows map in order to ComboBox8–ComboBox11. The combo rows map to
        ' ComboBox7 and ComboBox12–ComboBox16.
        If TextBox2.Text <> "" Then
            If ComboBox8.Text = "Да" Then
                ComboBox8.Text = ""
            Else
                ComboBox8.Text = "Да"
            End If
        Else
            ComboBox8.Text = ""
        End If
        If TextBox3.Text <> "" Then
            If ComboBox9.Text = "Да" Then
                ComboBox9.Text = ""
            Else
                ComboBox9.Text = "Да"
            End If
        Else
            ComboBox9.Text = ""
        End If
        If TextBox4.Text <> "" Then
            If ComboBox10.Text = "Да" Then
                ComboBox10.Text = ""
            Else
                ComboBox10.Text = "Да"
            End If
        Else
            ComboBox10.Text = ""
        End If
        If TextBox5.Text <> "" Then
            If ComboBox11.Text = "Да" Then
                ComboBox11.Text = ""
            Else
                ComboBox11.Text = "Да"
            End If
        Else
            ComboBox11.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Stamps the current month into each row's date box when that row's source field has text, and
    ''' blanks the date box when the source is empty. Rows pair with the date boxes out of numeric
    ''' order, so ComboBox5 writes TextBox33 and ComboBox6 writes TextBox32.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If ComboBox1.Text <> "" Then
            ' "MM.yy" gives a two-digit month, a dot, and a two-digit year, taken from the clock
            ' at the moment of the click.
            TextBox31.Text = Format(Now, "MM.yy")
        Else
            TextBox31.Text = ""
        End If
        If ComboBox2.Text <> "" Then
            TextBox30.Text = Format(Now, "MM.yy")
        Else
            TextBox30.Text = ""
        End If
        If ComboBox3.Text <> "" Then
            TextBox29.Text = Format(Now, "MM.yy")
        Else
            TextBox29.Text = ""
        End If
        If ComboBox4.Text <> "" Then
            TextBox28.Text = Format(Now, "MM.yy")
        Else
            TextBox28.Text = ""
        End If
        If ComboBox5.Text <> "" Then
            TextBox33.Text = Format(Now, "MM.yy")
        Else
            TextBox33.Text = ""
        End If
        If ComboBox6.Text <> "" Then
            TextBox32.Text = Format(Now, "MM.yy")
        Else
            TextBox32.Text = ""
        End If
        ' The four text-box rows write TextBox25 down to TextBox22, in order.
        If TextBox2.Text <> "" Then
            TextBox25.Text = Format(Now, "MM.yy")
        Else
            TextBox25.Text = ""
        End If
        If TextBox3.Text <> "" Then
            TextBox24.Text = Format(Now, "MM.yy")
        Else
            TextBox24.Text = ""
        End If
        If TextBox4.Text <> "" Then
            TextBox23.Text = Format(Now, "MM.yy")
        Else
            TextBox23.Text = ""
        End If
        If TextBox5.Text <> "" Then
            TextBox22.Text = Format(Now, "MM.yy")
        Else
            TextBox22.Text = ""
        End If
    End Sub
End Class
