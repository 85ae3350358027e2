' Handles hover, menu and button events on this form without reading or checking any input; each
' handler only writes Text, Visible, Width or TextAlign. While the pointer rests on either rich
' text box, that box widens from 250 to 409 and a fixed set of nearby controls is hidden; leaving
' restores both. Menu items either set a suffix in TextBox59 and change TextBox39's alignment to
' match, or put a fixed word into whichever of TextBox18–TextBox21 has focus. Buttons blank whole
' rows of text and combo boxes, and those rows include TextBox18–TextBox21.
Partial Public Class Редактирование_штампа
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Widens the box from 250 to 409 and hides eight controls. The MouseLeave handler below must
    ''' restore exactly this set and width, so a control added here has to be added there too or it
    ''' stays hidden.
    ''' </summary>
    Private Sub RichTextBox3_MouseHover(sender As Object, e As EventArgs) Handles RichTextBox3.MouseHover
        RichTextBox3.Width = 409
        TextBox34.Visible = False
        TextBox35.Visible = False
        TextBox36.Visible = False
        ComboBox23.Visible = False
        TextBox37.Visible = False
        TextBox38.Visible = False
        TextBox27.Visible = False
        TextBox42.Visible = False
    End Sub
    ''' <summary>
    ''' Reverses the hover handler, returning to 250, the width that handler expands from.
    ''' </summary>
    Private Sub RichTextBox3_MouseLeave(sender As Object, e As EventArgs) Handles RichTextBox3.MouseLeave
        RichTextBox3.Width = 250
        TextBox34.Visible = True
        TextBox35.Visible = True
        TextBox36.Visible = True
        ComboBox23.Visible = True
        TextBox37.Visible = True
        TextBox38.Visible = True
        TextBox27.Visible = True
        TextBox42.Visible = True
    End Sub

    ''' <summary>
    ''' TextBox27 and TextBox42 are also hidden by RichTextBox3's hover, so when the pointer moves
    ''' from one box to the other, whichever event fires last decides their visibility.
    ''' </summary>
    Private Sub RichTextBox4_MouseHover(sender As Object, e As EventArgs) Handles RichTextBox4.MouseHover
        RichTextBox4.Width = 409
        PictureBox1.Visible = False
        TextBox27.Visible = False
        TextBox42.Visible = False
        TextBox26.Visible = False
        TextBox1.Visible = False
    End Sub
    ''' <summary>
    ''' Restores the same five controls and the 250 width that RichTextBox4's hover changed.
    ''' </summary>
    Private Sub RichTextBox4_MouseLeave(sender As Object, e As EventArgs) Handles RichTextBox4.MouseLeave
        RichTextBox4.Width = 250
        PictureBox1.Visible = True
        TextBox27.Visible = True
        TextBox42.Visible = True
        TextBox26.Visible = True
        TextBox1.Visible = True
    End Sub
    ''' <summary>
    ''' This is the no-suffix case: TextBox59 is blanked and hidden, and TextBox39 goes back to
    ''' centred text. The suffix handlers below do the opposite.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        TextBox59.Text = ""
        TextBox59.Visible = False
        TextBox39.TextAlign = HorizontalAlignment.Center
    End Sub
    ''' <summary>
    ''' Each suffix handler runs the same three steps with only the string changing; here it is
    ''' ".С". A new suffix item should set all three, or TextBox59's visibility and TextBox39's
    ''' alignment fall out of step.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        TextBox59.Text = ".С"
        TextBox59.Visible = True
        TextBox39.TextAlign = HorizontalAlignment.Left
    End Sub
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        TextBox59.Text = ".ЛС"
        TextBox59.Visible = True
        TextBox39.TextAlign = HorizontalAlignment.Left
    End Sub
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        TextBox59.Text = ".ПЗ"
        TextBox59.Visible = True
        TextBox39.TextAlign = HorizontalAlignment.Left
    End Sub
    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        TextBox59.Text = ".ВР"
        TextBox59.Visible = True
        TextBox39.TextAlign = HorizontalAlignment.Left
    End Sub
    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        TextBox59.Text = ".СО"
        TextBox59.Visible = True
        TextBox39.TextAlign = HorizontalAlignment.Left
    End Sub
#Region "Связанные с нормоконтролем и т.д."
    ''' <summary>
    ''' Writes "Изм." only into whichever of TextBox18–TextBox21 reports focus; if none does, the
    ''' click changes nothing. The four checks are independent, but a form has at most one focused
    ''' control at a time, so at most one box is written.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10.Click
        If TextBox18.Focused = True Then
            TextBox18.Text = "Изм."
        End If
        If TextBox19.Focused = True Then
            TextBox19.Text = "Изм."
        End If
        If TextBox20.Focused = True Then
            TextBox20.Text = "Изм."
        End If
        If TextBox21.Focused = True Then
            TextBox21.Text = "Изм."
        End If

    End Sub
    ''' <summary>
    ''' Same focus rule as above, writing "Зам.".
    ''' </summary>
    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        If TextBox18.Focused = True Then
            TextBox18.Text = "Зам."
        End If
        If TextBox19.Focused = True Then
            TextBox19.Text = "Зам."
        End If
        If TextBox20.Focused = True Then
            TextBox20.Text = "Зам."
        End If
        If TextBox21.Focused = True Then
            TextBox21.Text = "Зам."
        End If
    End Sub
    ''' <summary>
    ''' Same focus rule as above, writing "Всё".
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click
        If TextBox18.Focused = True Then
            TextBox18.Text = "Всё"
        End If
        If TextBox19.Focused = True Then
            TextBox19.Text = "Всё"
        End If
        If TextBox20.Focused = True Then
            TextBox20.Text = "Всё"
        End If
        If TextBox21.Focused = True Then
            TextBox21.Text = "Всё"
        End If
    End Sub
    ''' <summary>
    ''' Same focus rule, but the focused box is cleared instead of filled.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        If TextBox18.Focused = True Then
            TextBox18.Text = ""
        End If
        If TextBox19.Focused = True Then
            TextBox19.Text = ""
        End If
        If TextBox20.Focused = True Then
            TextBox20.Text = ""
        End If
        If TextBox21.Focused = True Then
            TextBox21.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Same focus rule as above, writing "Нов.".
    ''' </summary>
    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        If TextBox18.Focused = True Then
            TextBox18.Text = "Нов."
        End If
        If TextBox19.Focused = True Then
            TextBox19.Text = "Нов."
        End If
        If TextBox20.Focused = True Then
            TextBox20.Text = "Нов."
        End If
        If TextBox21.Focused = True Then
            TextBox21.Text = "Нов."
        End If
    End Sub

    ''' <summary>
    ''' Each of Button37–Button40 clears one six-control row. The fixed-word boxes pair off in
    ''' reverse order: TextBox2 goes with TextBox21 here, TextBox3 with TextBox20, down to TextBox5
    ''' with TextBox18.
    ''' </summary>
    Private Sub Button37_Click(sender As Object, e As EventArgs) Handles Button37.Click
        TextBox2.Text = ""
        TextBox14.Text = ""
        TextBox21.Text = ""
        TextBox10.Text = ""
        ComboBox8.Text = ""
        TextBox25.Text = ""
    End Sub
    Private Sub Button38_Click(sender As Object, e As EventArgs) Handles Button38.Click
        TextBox3.Text = ""
        TextBox15.Text = ""
        TextBox20.Text = ""
        TextBox9.Text = ""
        ComboBox9.Text = ""
        TextBox24.Text = ""
    End Sub
    Private Sub Button39_Click(sender As Object, e As EventArgs) Handles Button39.Click
        TextBox4.Text = ""
        TextBox16.Text = ""
        TextBox19.Text = ""
        TextBox8.Text = ""
        ComboBox10.Text = ""
        TextBox23.Text = ""
    End Sub
    Private Sub Button40_Click(sender As Object, e As EventArgs) Handles Button40.Click
        TextBox5.Text = ""
        TextBox17.Text = ""
        TextBox18.Text = ""
        TextBox6.Text = ""
        ComboBox11.Text = ""
        TextBox22.Text = ""
    End Sub

    ''' <summary>
    ''' Button42–Button47 each clear a four-control row. The first combo box counts up from
    ''' ComboBox1 while the second counts down from ComboBox22. The third runs ComboBox7, then 12
    ''' through 16. The text box goes 31 to 28, then 33 and 32.
    ''' </summary>
    Private Sub Button42_Click(sender As Object, e As EventArgs) Handles Button42.Click
        ComboBox1.Text = ""
        ComboBox22.Text = ""
        ComboBox7.Text = ""
        TextBox31.Text = ""
    End Sub
    Private Sub Button43_Click(sender As Object, e As EventArgs) Handles Button43.Click
        ComboBox2.Text = ""
        ComboBox21.Text = ""
        ComboBox12.Text = ""
        TextBox30.Text = ""
    End Sub
    Private Sub Button44_Click(sender As Object, e As EventArgs) Handles Button44.Click
        ComboBox3.Text = ""
        ComboBox20.Text = ""
        ComboBox13.Text = ""
        TextBox29.Text = ""
    End Sub
    Private Sub Button45_Click(sender As Object, e As EventArgs) Handles Button45.Click
        ComboBox4.Text = ""
        ComboBox19.Text = ""
        ComboBox14.Text = ""
        TextBox28.Text = ""
    End Sub
    Private Sub Button46_Click(sender As Object, e As EventArgs) Handles Button46.Click
        ComboBox5.Text = ""
        ComboBox18.Text = ""
        ComboBox15.Text = ""
        TextBox33.Text = ""
    End Sub
    Private Sub Button47_Click(sender As Object, e As EventArgs) Handles Button47.Click
        ComboBox6.Text = ""
        ComboBox17.Text = ""
        ComboBox16.Text = ""
        TextBox32.Text = ""
    End Sub
#End Region
End Class
