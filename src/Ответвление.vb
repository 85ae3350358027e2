' Asks for the wire of a branch (ответвление); the caller reads ComboBox1 after OK.
Public Class Ответвление
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button1 As Button

    Public Sub New()
        Dim Label1 As New Label With {.Text = "Провод ответвления:", .Location = New Point(10, 12), .AutoSize = True}
        ComboBox1 = New ComboBox With {.Name = "ComboBox1", .Location = New Point(10, 34), .Size = New Size(300, 22)}
        Button1 = New Button With {.Name = "Button1", .Text = "ОК", .Location = New Point(235, 66), .DialogResult = DialogResult.OK}
        Controls.AddRange(New Control() {Label1, ComboBox1, Button1})
        AcceptButton = Button1
        Name = "Ответвление"
        Text = "Ответвление"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        ClientSize = New Size(320, 100)
    End Sub

    Private Sub Ответвление_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If ComboBox1.SelectedIndex < 0 And ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub
End Class
