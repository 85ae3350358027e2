<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Каталог
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripTextBox1 As ToolStripTextBox
    Friend WithEvents ToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents ToolStripComboBox2 As ToolStripComboBox
    Friend WithEvents ToolStripComboBox3 As ToolStripComboBox
    Friend WithEvents ToolStripComboBox4 As ToolStripComboBox
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents DataGridView4 As DataGridView

    Public Sub New()
        InitializeComponent()
    End Sub

    'Вкладки НИЛЕД, ВК, Каталог (прочая арматура) и Стойки; у арматуры в столбце 7 значок
    'правки, у стоек в столбце 5.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New ToolStrip()
        Me.ToolStripButton1 = New ToolStripButton("Создать позицию")
        Me.ToolStripTextBox1 = New ToolStripTextBox() With {.Name = "ToolStripTextBox1", .ToolTipText = "Поиск по марке и наименованию"}
        Me.ToolStripComboBox1 = New ToolStripComboBox() With {.Name = "ToolStripComboBox1", .ToolTipText = "Напряжение, кВ"}
        Me.ToolStripComboBox2 = New ToolStripComboBox() With {.Name = "ToolStripComboBox2", .ToolTipText = "Производитель"}
        Me.ToolStripComboBox3 = New ToolStripComboBox() With {.Name = "ToolStripComboBox3", .ToolTipText = "Категория", .Width = 180}
        Me.ToolStripComboBox4 = New ToolStripComboBox() With {.Name = "ToolStripComboBox4", .ToolTipText = "Подкатегория", .Width = 180}
        Me.ToolStripMenuItem1 = New ToolStripMenuItem("Только позиции пользователя") With {.Name = "ToolStripMenuItem1", .CheckOnClick = True}
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"", "0,4", "1", "6", "10", "20", "35", "110", "220"})
        Me.ToolStrip1.Items.AddRange(New ToolStripItem() {Me.ToolStripButton1, New ToolStripSeparator(), New ToolStripLabel("Поиск"), Me.ToolStripTextBox1,
            New ToolStripLabel("U, кВ"), Me.ToolStripComboBox1, New ToolStripLabel("Производитель"), Me.ToolStripComboBox2,
            Me.ToolStripComboBox3, Me.ToolStripComboBox4, Me.ToolStripMenuItem1})
        Me.ToolStripTextBox1.TextBox.MinimumSize = New Size(150, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Dock = DockStyle.Top
        Me.DataGridView1 = NewGrid("DataGridView1", {"Марка", "Наименование", "Масса, г", "Категория", "Подкатегория", "Напряжение, кВ", "Ед. изм."}, 7)
        Me.DataGridView2 = NewGrid("DataGridView2", {"Марка", "Наименование", "Масса, г", "Категория", "Подкатегория", "Напряжение, кВ", "Ед. изм."}, 7)
        Me.DataGridView3 = NewGrid("DataGridView3", {"Марка", "Наименование", "Производитель", "Категория", "Подкатегория", "Напряжение, кВ", "Ед. изм."}, 7)
        Me.DataGridView4 = NewGrid("DataGridView4", {"Марка стойки", "Тип стойки", "Завод-изготовитель", "", ""}, 5)
        For c = 3 To 6
            Me.DataGridView1.Columns(c).Visible = False
            Me.DataGridView2.Columns(c).Visible = False
        Next
        Me.DataGridView4.Columns(3).Visible = False
        Me.DataGridView4.Columns(4).Visible = False
        Me.TabPage1 = New TabPage("НИЛЕД")
        Me.TabPage2 = New TabPage("ВК")
        Me.TabPage3 = New TabPage("Каталог")
        Me.TabPage4 = New TabPage("Стойки")
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        Me.TabPage2.Controls.Add(Me.DataGridView2)
        Me.TabPage3.Controls.Add(Me.DataGridView3)
        Me.TabPage4.Controls.Add(Me.DataGridView4)
        Me.TabControl1 = New TabControl() With {.Name = "TabControl1", .Dock = DockStyle.Fill}
        Me.TabControl1.Controls.AddRange(New Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3, Me.TabPage4})
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Каталог"
        Me.Text = "Каталог"
    End Sub

    'Сетка только для чтения: текстовые столбцы и последним столбец значка.
    Private Function NewGrid(name As String, headers() As String, iconColumn As Integer) As DataGridView
        Dim g As New DataGridView With {.Name = name, .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        For c = 0 To iconColumn - 1
            g.Columns.Add("Column" & c, headers(c))
        Next
        Dim icon As New DataGridViewImageColumn With {.Name = "Column" & iconColumn, .HeaderText = "", .FillWeight = 20}
        icon.DefaultCellStyle.NullValue = Nothing
        g.Columns.Add(icon)
        Return g
    End Function
End Class
