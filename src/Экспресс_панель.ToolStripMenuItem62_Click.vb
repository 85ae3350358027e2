' Opens the Длина_пролёта form as a modal dialog owned by this form, after loading its fourteen
' text boxes from elements 0 to 13 of Form1.DLINAPROLET.
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used here only as the index 10 into Form1.DLINAPROLET, so TextBox11 shows element 10, and
    ''' changing this value changes which element it shows.
    ''' </summary>
    Const DISTANCE As Integer = 10
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton

    ''' <summary>
    ''' Closes the dialog first, sets kk to 1 while the boxes are filled, sets five boxes back to
    ''' white, then sets kk to 0 before ShowDialog.
    ''' </summary>
    Private Sub ToolStripMenuItem62_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem62.Click
        ' Any exception, such as DLINAPROLET having fewer than 14 elements, is discarded, and the
        ' dialog then does not open.
        Try
            ToolStripDropDownButton1.DropDown.AutoClose = True
            TopMost = True

            Длина_пролёта.Close()
            Длина_пролёта.kk = 1
            Длина_пролёта.TextBox1.Text = Form1.DLINAPROLET(0)
            Длина_пролёта.TextBox2.Text = Form1.DLINAPROLET(1)
            Длина_пролёта.TextBox3.Text = Form1.DLINAPROLET(2)
            Длина_пролёта.TextBox4.Text = Form1.DLINAPROLET(3)
            Длина_пролёта.TextBox5.Text = Form1.DLINAPROLET(4)
            Длина_пролёта.TextBox6.Text = Form1.DLINAPROLET(5)
            Длина_пролёта.TextBox7.Text = Form1.DLINAPROLET(6)
            Длина_пролёта.TextBox8.Text = Form1.DLINAPROLET(7)
            Длина_пролёта.TextBox9.Text = Form1.DLINAPROLET(8)
            Длина_пролёта.TextBox10.Text = Form1.DLINAPROLET(9)
            Длина_пролёта.TextBox11.Text = Form1.DLINAPROLET(DISTANCE)
            Длина_пролёта.TextBox12.Text = Form1.DLINAPROLET(11)
            Длина_пролёта.TextBox13.Text = Form1.DLINAPROLET(12)
            Длина_пролёта.TextBox14.Text = Form1.DLINAPROLET(13)

            Длина_пролёта.TextBox1.BackColor = Color.White
            Длина_пролёта.TextBox5.BackColor = Color.White
            Длина_пролёта.TextBox6.BackColor = Color.White
            Длина_пролёта.TextBox7.BackColor = Color.White
            Длина_пролёта.TextBox13.BackColor = Color.White
            Длина_пролёта.kk = 0
            Длина_пролёта.ShowDialog(Me)


        Catch ex As Exception
        End Try
    End Sub
End Class
