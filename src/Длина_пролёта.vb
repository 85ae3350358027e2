''' <summary>
''' The span lengths of a new line, Form1.DLINAPROLET(0) to (13), one box each. The callers fill
''' the boxes with kk = 1 and open the dialog; Применить writes the boxes back.
''' </summary>
Public Class Длина_пролёта
    Public kk As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Function Boxes() As TextBox()
        Return {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox11, TextBox12, TextBox13, TextBox14}
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim b = Boxes()
        For i = 0 To 13
            Form1.DLINAPROLET(i) = Val(b(i).Text.Replace(",", "."))
        Next
        DialogResult = DialogResult.OK
    End Sub

    ' A common step typed in the last box goes to every span but the subscriber span and span 13,
    ' as a line saved in the short form is read back.
    Private Sub TextBox14_TextChanged(sender As Object, e As EventArgs) Handles TextBox14.TextChanged
        If kk = 1 OrElse Val(TextBox14.Text.Replace(",", ".")) = 0 Then Exit Sub
        Dim b = Boxes()
        For i = 0 To 10
            b(i).Text = TextBox14.Text
        Next
    End Sub
End Class
