' Tells the user to pick the objects in the CAD drawing before a statement is built from them.
Public Class Form6
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Dim Label1 As New Label With {.Text = "Выберите объекты в чертеже после нажатия ОК.", .Location = New Point(10, 14), .AutoSize = True}
        Dim Button1 As New Button With {.Text = "ОК", .Location = New Point(235, 44), .DialogResult = DialogResult.OK}
        Controls.AddRange(New Control() {Label1, Button1})
        AcceptButton = Button1
        Name = "Form6"
        Text = "Выбор объектов"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        ClientSize = New Size(320, 78)
    End Sub
End Class
