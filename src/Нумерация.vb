''' <summary>
''' The pole numbering of Form1: prefix pamA, first number pamB and suffix pamC. The panel opens
''' it filled with the current values.
''' </summary>
Public Class Нумерация

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form1.pamA = TextBox1.Text
        Form1.pamB = TextBox2.Text
        Form1.pamC = TextBox3.Text
        Close()
    End Sub
End Class
