' Asks for the wire of a subscriber branch, or for a main branch the main line's wire of each of its
' wires (Form1.Vopros 4, 5); the choice goes back to Form1 on OK.
Public Class Ответвление
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button1 As Button
    Private ReadOnly Label1 As Label

    Public Sub New()
        Label1 = New Label With {.Text = "Провод ответвления:", .Location = New Point(10, 12), .AutoSize = True}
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
        If Form1.Vopros >= 4 Then Label1.Text = "Номера проводов магистрали (через ^):"
        If ComboBox1.SelectedIndex < 0 And ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    ' A subscriber branch (Form1.Vopros 1 or 3) reads its wire from Form1.Marca; a main branch (4,
    ' 5) the numbers of its wires, "^" between them, from Form1.pommag.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Form1.Vopros >= 4 Then Form1.pommag = ComboBox1.Text Else Form1.Marca = ComboBox1.Text
    End Sub
End Class
