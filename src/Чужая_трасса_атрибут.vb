''' <summary>
''' Chooses, for the block type in row Stroka of Чужая_трасса.DataGridView2, which attribute gives
''' the pole number (column 4) and which the pole mark (column 5). An empty choice leaves "".
''' </summary>
Public Class Чужая_трасса_атрибут
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(150, 12), .Width = 220}
    Friend WithEvents ComboBox2 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(150, 48), .Width = 220}
    Friend WithEvents Button1 As New Button With {.Text = "OK", .Location = New Point(150, 88), .DialogResult = DialogResult.OK}

    Public Sub New()
        Controls.AddRange(New Control() {New Label With {.Text = "№ опоры:", .Location = New Point(12, 15)}, ComboBox1, New Label With {.Text = "Марка опоры:", .Location = New Point(12, 51)}, ComboBox2, Button1})
        ClientSize = New Size(384, 128)
        Text = "Атрибуты блока"
        StartPosition = FormStartPosition.CenterScreen
        AcceptButton = Button1
    End Sub

    Private Sub Чужая_трасса_атрибут_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim grid = Чужая_трасса.DataGridView2
        For Each combo In {ComboBox1, ComboBox2}
            combo.Items.Add("")
            For Each atr In grid.Item(3, Чужая_трасса.Stroka).Value
                combo.Items.Add(atr.TagString + " = " + atr.TextString)
            Next
        Next
        ComboBox1.SelectedIndex = If(grid.Item(4, Чужая_трасса.Stroka).Value = "", 0, CInt(grid.Item(4, Чужая_трасса.Stroka).Value) + 1)
        ComboBox2.SelectedIndex = If(grid.Item(5, Чужая_трасса.Stroka).Value = "", 0, CInt(grid.Item(5, Чужая_трасса.Stroka).Value) + 1)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Чужая_трасса.DataGridView2.Item(4, Чужая_трасса.Stroka).Value = If(ComboBox1.SelectedIndex > 0, CStr(ComboBox1.SelectedIndex - 1), "")
        Чужая_трасса.DataGridView2.Item(5, Чужая_трасса.Stroka).Value = If(ComboBox2.SelectedIndex > 0, CStr(ComboBox2.SelectedIndex - 1), "")
    End Sub
End Class
