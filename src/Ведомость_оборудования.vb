' Chooses the equipment that the equipment statement lists: kind n (1 to 9, the route editor's
' equipment kinds "n]") is listed when Form1.VEDOBORUD(n, 0) = "1", under the name
' VEDOBORUD(n, 1). Form1.MOZHNO = 1 goes on, 0 cancels.
Public Class Ведомость_оборудования
    Inherits System.Windows.Forms.Form

    Friend CheckedListBox1 As New CheckedListBox With {.Location = New Point(10, 34), .Size = New Size(300, 150), .CheckOnClick = True}
    Private WithEvents Button1 As New Button With {.Text = "Создать", .Location = New Point(150, 194), .DialogResult = DialogResult.OK}
    Private WithEvents Button2 As New Button With {.Text = "Отмена", .Location = New Point(235, 194), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Controls.AddRange(New Control() {New Label With {.Text = "Оборудование в ведомости по выбранным линиям:", .Location = New Point(10, 14), .AutoSize = True}, CheckedListBox1, Button1, Button2})
        For Each vid In {"Заземление", "Разрядник", "ОПН", "Светильник", "Светильник LED", "Разъединитель", "Переносное заземление", "Кабельная муфта", "Дополнительно №1"}
            CheckedListBox1.Items.Add(vid, Form1.VEDOBORUD(CheckedListBox1.Items.Count + 1, 0) = "1")
        Next
        AcceptButton = Button1
        CancelButton = Button2
        Name = "Ведомость_оборудования"
        Text = "Ведомость оборудования"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        ClientSize = New Size(320, 228)
        Form1.MOZHNO = 0
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        For n = 1 To 9
            Form1.VEDOBORUD(n, 0) = If(CheckedListBox1.GetItemChecked(n - 1), "1", "0")
            Form1.VEDOBORUD(n, 1) = CheckedListBox1.Items(n - 1)
        Next
        Form1.MOZHNO = 1
    End Sub
End Class
