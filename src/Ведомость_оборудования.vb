' Confirms the equipment statement; Form1.MOZHNO = 1 goes on, 0 cancels.
Public Class Ведомость_оборудования
    Inherits System.Windows.Forms.Form

    Private WithEvents Button1 As New Button With {.Text = "Создать", .Location = New Point(150, 44), .DialogResult = DialogResult.OK}
    Private WithEvents Button2 As New Button With {.Text = "Отмена", .Location = New Point(235, 44), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Controls.AddRange(New Control() {New Label With {.Text = "Создать ведомость оборудования по выбранным линиям?", .Location = New Point(10, 14), .AutoSize = True}, Button1, Button2})
        AcceptButton = Button1
        CancelButton = Button2
        Name = "Ведомость_оборудования"
        Text = "Ведомость оборудования"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        ClientSize = New Size(320, 78)
        Form1.MOZHNO = 0
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form1.MOZHNO = 1
    End Sub
End Class
