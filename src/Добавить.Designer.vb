<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Добавить
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox

    Public Sub New()
        InitializeComponent()
    End Sub

    'Выбор позиции каталога: категория, производитель, позиция, наименование, количество,
    'единица; кнопка с изображением позиции добавляет её.
    Private Sub InitializeComponent()
        Me.ComboBox1 = New ComboBox() With {.Name = "ComboBox1"}
        Me.ComboBox2 = New ComboBox() With {.Name = "ComboBox2", .DropDownStyle = ComboBoxStyle.DropDownList, .Enabled = False}
        Me.ComboBox3 = New ComboBox() With {.Name = "ComboBox3", .Enabled = False,
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend, .AutoCompleteSource = AutoCompleteSource.CustomSource}
        Me.TextBox4 = New TextBox() With {.Name = "TextBox4", .ReadOnly = True}
        Me.TextBox5 = New TextBox() With {.Name = "TextBox5"}
        Me.ComboBox6 = New ComboBox() With {.Name = "ComboBox6"}
        Me.ComboBox6.Items.AddRange(New Object() {"шт.", "м", "кг", "м" & ChrW(178), "м" & ChrW(179), "компл."})
        Me.Button1 = New Button() With {.Name = "Button1", .Text = "Добавить", .Size = New System.Drawing.Size(120, 120),
            .BackgroundImageLayout = ImageLayout.Zoom, .TextAlign = ContentAlignment.BottomCenter}
        Me.CheckBox1 = New CheckBox() With {.Name = "CheckBox1", .Text = "Заменить выбранную позицию", .AutoSize = True}
        Me.CheckBox2 = New CheckBox() With {.Name = "CheckBox2", .Text = "Добавить на каждую опору", .AutoSize = True}
        Dim tabl As New TableLayoutPanel With {.ColumnCount = 2, .Dock = DockStyle.Fill, .Padding = New Padding(6)}
        tabl.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        tabl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Dim podpisi() As String = {"Категория", "Производитель", "Позиция", "Наименование", "Количество", "Единица измерения"}
        Dim polya() As Control = {Me.ComboBox1, Me.ComboBox2, Me.ComboBox3, Me.TextBox4, Me.TextBox5, Me.ComboBox6}
        For r = 0 To polya.Length - 1
            tabl.Controls.Add(New Label With {.Text = podpisi(r), .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, r)
            polya(r).Dock = DockStyle.Fill
            tabl.Controls.Add(polya(r), 1, r)
        Next
        tabl.Controls.Add(Me.CheckBox1, 1, 6)
        tabl.Controls.Add(Me.CheckBox2, 1, 7)
        tabl.Controls.Add(Me.Button1, 1, 8)
        Me.ClientSize = New System.Drawing.Size(520, 420)
        Me.Controls.Add(tabl)
        Me.Name = "Добавить"
        Me.Text = "Добавить позицию"
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub
End Class
