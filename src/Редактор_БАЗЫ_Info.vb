''' <summary>
''' Сравнение позиции из загружаемой базы с той же позицией рабочей базы, которое показывает
''' Редактор_БАЗЫ: слева (Panel1) рабочая база - свойство, значение и значок равенства, справа
''' (Panel2) загружаемая - значение и свойство, зеркально.
''' </summary>
Public Class Редактор_БАЗЫ_Info
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridView2 As DataGridView

    Public Sub New()
        DataGridView1 = NewGrid("DataGridView1")
        DataGridView1.Columns.Add("Column1", "Свойство")
        DataGridView1.Columns.Add("Column2", "Рабочая база")
        Dim ravno As New DataGridViewImageColumn With {.Name = "Column3", .HeaderText = "", .FillWeight = 15}
        ravno.DefaultCellStyle.NullValue = Nothing
        DataGridView1.Columns.Add(ravno)
        DataGridView2 = NewGrid("DataGridView2")
        DataGridView2.Columns.Add("Column1", "Загружаемая база")
        DataGridView2.Columns.Add("Column2", "Свойство")
        SplitContainer1 = New SplitContainer With {.Name = "SplitContainer1", .Dock = DockStyle.Fill}
        SplitContainer1.Panel1.Controls.Add(DataGridView1)
        SplitContainer1.Panel2.Controls.Add(DataGridView2)
        Controls.Add(SplitContainer1)
        ClientSize = New System.Drawing.Size(600, 310)
        Name = "Редактор_БАЗЫ_Info"
        Text = "Информация"
    End Sub

    Private Function NewGrid(name As String) As DataGridView
        Return New DataGridView With {.Name = name, .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    End Function
End Class
