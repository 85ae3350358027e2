''' <summary>
''' The lighting settings string My.Settings.Освещение, which the main window loads into
''' OSVESHNastr at its start. VID tells who opened the dialog: 1 is the project form.
''' </summary>
Public Class Освещение_настройки
    Inherits System.Windows.Forms.Form

    Public VID As Integer = 0
    Friend WithEvents Label1 As New Label With {.Text = "Настройки освещения:", .Dock = DockStyle.Top}
    Friend WithEvents TextBox1 As New TextBox With {.Dock = DockStyle.Top}
    Friend WithEvents Button1 As New Button With {.Text = "Сохранить", .Dock = DockStyle.Bottom}

    Public Sub New()
        Controls.Add(TextBox1)
        Controls.Add(Label1)
        Controls.Add(Button1)
        AcceptButton = Button1
        ClientSize = New Size(360, 90)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub Освещение_настройки_Load(sender As Object, e As EventArgs) Handles Me.Load
        Text = If(VID = 1, "Освещение: настройки проекта", "Освещение: настройки")
        TextBox1.Text = My.Settings.Освещение
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        My.Settings.Освещение = TextBox1.Text
        My.Settings.Save()
        Close()
    End Sub
End Class
