''' <summary>
''' Fixes an intermediate point of Освещение.DataGridView1: ComboBox1 lists the points 2 to N-1
''' (item k is row k + 1), and a fixed point (column 0 Tag = 1) is kept when a part is split.
''' </summary>
Public Class Освещение_Редактор
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(110, 12), .Width = 120}
    Friend WithEvents Button1 As New Button With {.Text = "Закрепить", .Location = New Point(110, 50), .Width = 120, .DialogResult = DialogResult.OK}

    Public Sub New()
        Controls.AddRange(New Control() {New Label With {.Text = "Точка:", .Location = New Point(12, 15), .Width = 90}, ComboBox1, Button1})
        ClientSize = New Size(250, 90)
        Text = "Редактор точек"
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = Button1
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Освещение.DataGridView1.Item(0, ComboBox1.SelectedIndex + 1).Tag = 1
    End Sub
End Class
