' Options of the right-of-way outline: its layer (Form1.ОТVOD1) and its distance from the pole
' axis in metres (Form1.ОТVOD2).
Public Class Отвод
    Inherits System.Windows.Forms.Form

    Private ReadOnly TextBox1 As New TextBox With {.Location = New Point(150, 10), .Size = New Size(160, 22)}
    Private ReadOnly TextBox2 As New TextBox With {.Location = New Point(150, 38), .Size = New Size(80, 22)}
    Private WithEvents Button1 As New Button With {.Text = "ОК", .Location = New Point(235, 70), .DialogResult = DialogResult.OK}

    Public Sub New()
        Controls.AddRange(New Control() {New Label With {.Text = "Слой:", .Location = New Point(10, 13), .AutoSize = True}, TextBox1,
            New Label With {.Text = "От оси стойки, м:", .Location = New Point(10, 41), .AutoSize = True}, TextBox2, Button1})
        AcceptButton = Button1
        Name = "Отвод"
        Text = "Полоса отвода"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        ClientSize = New Size(320, 104)
        TextBox1.Text = Form1.ОТVOD1
        TextBox2.Text = Form1.ОТVOD2
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form1.ОТVOD1 = TextBox1.Text
        Form1.ОТVOD2 = TextBox2.Text.Replace(".", ",")
    End Sub
End Class
