' Hosts a toolbar handler that fills another form's fourteen text boxes from Form1.DLINAPROLET and
' opens that form modally. Its kk field is set to 1 while the boxes are filled and back to 0
' before the dialog opens.
Partial Public Class Освещение
    Inherits System.Windows.Forms.Form

    Private Const DISTANCE As Integer = 10

    ''' <summary>
    ''' Entries 0 through 13 map in order to TextBox1 through TextBox14, and boxes 1, 5, 6, 7 and 13
    ''' are turned yellow.
    ''' </summary>
    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        ' If any assignment throws, kk is reset to 0 and the dialog is not shown.
        Try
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
            Длина_пролёта.TextBox11.Text = Form1.DLINAPROLET(10)
            Длина_пролёта.TextBox12.Text = Form1.DLINAPROLET(11)
            Длина_пролёта.TextBox13.Text = Form1.DLINAPROLET(12)
            Длина_пролёта.TextBox14.Text = Form1.DLINAPROLET(13)
            Длина_пролёта.TextBox1.BackColor = Color.Yellow
            Длина_пролёта.TextBox5.BackColor = Color.Yellow
            Длина_пролёта.TextBox6.BackColor = Color.Yellow
            Длина_пролёта.TextBox7.BackColor = Color.Yellow
            Длина_пролёта.TextBox13.BackColor = Color.Yellow
            Длина_пролёта.kk = 0
            Длина_пролёта.ShowDialog(Me)
        Catch ex As Exception
            Длина_пролёта.kk = 0
        End Try
    End Sub

End Class
