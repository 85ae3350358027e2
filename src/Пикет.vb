' Options of the picket marks: pickets, chainage and the distance between pickets (Form1's PICKET,
' PICKETAZH, PICKETL); MOZHNO = 1 goes on, 0 cancels.
Public Class Пикет
    Inherits System.Windows.Forms.Form

    Private ReadOnly CheckBox1 As New CheckBox With {.Text = "Пикеты", .Location = New Point(10, 10), .AutoSize = True}
    Private ReadOnly CheckBox2 As New CheckBox With {.Text = "Пикетаж", .Location = New Point(10, 34), .AutoSize = True}
    Private ReadOnly TextBox1 As New TextBox With {.Location = New Point(205, 60), .Size = New Size(80, 22)}
    Private WithEvents Button1 As New Button With {.Text = "ОК", .Location = New Point(94, 92), .DialogResult = DialogResult.OK}
    Private WithEvents Button2 As New Button With {.Text = "Отмена", .Location = New Point(175, 92), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Controls.AddRange(New Control() {CheckBox1, CheckBox2, New Label With {.Text = "Расстояние между пикетами, м:", .Location = New Point(10, 63), .AutoSize = True}, TextBox1, Button1, Button2})
        AcceptButton = Button1
        CancelButton = Button2
        Name = "Пикет"
        Text = "Пикеты"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        ClientSize = New Size(295, 126)
        CheckBox1.Checked = Form1.PICKET = "1"
        CheckBox2.Checked = Form1.PICKETAZH = "1"
        TextBox1.Text = Form1.PICKETL
        Form1.MOZHNO = 0
        Кабели("0")
    End Sub

    ''' <summary>The cable window reads the same choice under its own names.</summary>
    Private Shared Sub Кабели(ByVal можно As String)
        For Each k In Application.OpenForms.OfType(Of Кабель_основная)()
            k.PICKET = Form1.PICKET : k.PICKETAZH = Form1.PICKETAZH : k.PICKETL = Form1.PICKETL : k.MOZHNO = можно
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Form1.PICKET = If(CheckBox1.Checked, "1", "0")
        Form1.PICKETAZH = If(CheckBox2.Checked, "1", "0")
        Form1.PICKETL = TextBox1.Text.Replace(".", ",")
        Form1.MOZHNO = 1
        Кабели("1")
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Form1.MOZHNO = 0
        Кабели("0")
    End Sub
End Class
