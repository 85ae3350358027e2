' Picks one line of the drawing by name: Form1.LINIAVIB = 2 and Form1.imaLINIA = the name.
Public Class Редактор_линий
    Inherits System.Windows.Forms.Form

    Private ReadOnly ComboBox1 As New ComboBox With {.Location = New Point(10, 34), .Size = New Size(300, 22)}
    Private WithEvents Button1 As New Button With {.Text = "ОК", .Location = New Point(235, 66), .DialogResult = DialogResult.OK}

    Public Sub New()
        Controls.AddRange(New Control() {New Label With {.Text = "Имя линии:", .Location = New Point(10, 12), .AutoSize = True}, ComboBox1, Button1})
        AcceptButton = Button1
        Name = "Редактор_линий"
        Text = "Выбор линии"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        ClientSize = New Size(320, 100)
        For Each imya In Form1.ComboBox6.Items
            ComboBox1.Items.Add(imya)
        Next
        ComboBox1.Text = Form1.imaLINIA
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form1.imaLINIA = ComboBox1.Text
        Form1.LINIAVIB = If(ComboBox1.Text = "", 0, 2)
    End Sub
End Class
