''' <summary>
''' Список аналогов позиции каталога, который открывает Инфо (кнопка "Аналоги") и закрывает вместе
''' с собой.
''' </summary>
Public Class Аналог
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As DataGridView

    Public Sub New()
        DataGridView1 = New DataGridView With {.Name = "DataGridView1", .Dock = DockStyle.Fill, .ReadOnly = True,
            .AllowUserToAddRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        DataGridView1.Columns.Add("Позиция", "Позиция")
        DataGridView1.Columns.Add("Наименование", "Наименование")
        Controls.Add(DataGridView1)
        ClientSize = New System.Drawing.Size(500, 300)
        Name = "Аналог"
        Text = "Аналоги"
    End Sub
End Class
