<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Инфо
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Карточка позиции каталога: фото, категория, свойства (DataGridView2), характеристики
    '(DataGridView1) и комплект (DataGridView3).
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip10 = New ToolStrip()
        Me.ToolStripButton1 = New ToolStripButton()
        Me.ToolStripButton2 = New ToolStripButton()
        Me.ToolStripButton3 = New ToolStripButton()
        Me.ToolStripTextBox1 = New ToolStripTextBox()
        Me.PictureBox1 = New PictureBox()
        Me.ContextMenuStrip1 = New ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New ToolStripMenuItem()
        Me.ContextMenuStrip2 = New ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New ToolStripMenuItem()
        Me.ContextMenuStrip3 = New ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem4 = New ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New ToolStripMenuItem()
        Me.ContextMenuStrip4 = New ContextMenuStrip(Me.components)
        Me.ContextMenuStrip5 = New ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem9 = New ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New ToolStripMenuItem()
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.TableLayoutPanel1 = New TableLayoutPanel()
        Me.Label1 = New Label()
        Me.ComboBox1 = New ComboBox()
        Me.Button2 = New Button()
        Me.Button1 = New Button()
        Me.TableLayoutPanel2 = New TableLayoutPanel()
        Me.Label2 = New Label()
        Me.ComboBox10 = New ComboBox()
        Me.SplitContainer10 = New SplitContainer()
        Me.DataGridView2 = New DataGridView()
        Me.DataGridViewTextBoxColumn3 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New DataGridViewTextBoxColumn()
        Me.Column1 = New DataGridViewTextBoxColumn()
        Me.Column4 = New DataGridViewImageColumn()
        Me.TabControl1 = New TabControl()
        Me.TabPage1 = New TabPage()
        Me.DataGridView1 = New DataGridView()
        Me.DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn1 = New DataGridViewImageColumn()
        Me.Button3 = New Button()
        Me.TabPage2 = New TabPage()
        Me.GroupBox1 = New GroupBox()
        Me.DataGridView3 = New DataGridView()
        Me.DataGridViewTextBoxColumn5 = New DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New DataGridViewTextBoxColumn()
        Me.Column2 = New DataGridViewTextBoxColumn()
        Me.Column3 = New DataGridViewImageColumn()
        Me.Button4 = New Button()
        '
        'ToolStrip10
        '
        Me.ToolStripButton1.Text = "Аналоги"
        Me.ToolStripButton2.Text = "Сохранить"
        Me.ToolStripButton3.Text = "Закрыть"
        Me.ToolStripTextBox1.Text = "Сохранение..."
        Me.ToolStripTextBox1.ReadOnly = True
        Me.ToolStripTextBox1.Visible = False
        Me.ToolStrip10.Items.AddRange(New ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripTextBox1})
        Me.ToolStrip10.Name = "ToolStrip10"
        Me.ToolStrip10.Dock = DockStyle.Top
        '
        'Меню фото, характеристик, единиц измерения и комплекта
        '
        Me.ToolStripMenuItem1.Text = "Загрузить изображение"
        Me.ContextMenuStrip1.Items.AddRange(New ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ToolStripMenuItem2.Text = "Добавить строку"
        Me.ToolStripMenuItem3.Text = "Удалить строку"
        Me.ContextMenuStrip2.Items.AddRange(New ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3})
        Me.ToolStripMenuItem4.Text = "шт."
        Me.ToolStripMenuItem5.Text = "м"
        Me.ToolStripMenuItem6.Text = "кг"
        Me.ToolStripMenuItem7.Text = "м" & ChrW(178)
        Me.ToolStripMenuItem8.Text = "м" & ChrW(179)
        Me.ToolStripMenuItem11.Text = "компл."
        Me.ContextMenuStrip3.Items.AddRange(New ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem11})
        Me.ToolStripMenuItem9.Text = "Добавить в комплект"
        Me.ToolStripMenuItem10.Text = "Удалить из комплекта"
        Me.ContextMenuStrip5.Items.AddRange(New ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripMenuItem10})
        '
        'PictureBox1
        '
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Dock = DockStyle.Top
        Me.PictureBox1.Height = 180
        Me.PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
        Me.PictureBox1.ContextMenuStrip = Me.ContextMenuStrip1
        '
        'TableLayoutPanel1: категория и кнопки фото
        '
        Me.Label1.Text = "Категория"
        Me.Label1.AutoSize = True
        Me.Label1.Anchor = AnchorStyles.Left
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Dock = DockStyle.Fill
        Me.ComboBox1.Items.AddRange(New Object() {"Линейная арматура", "Деревянные изделия", "Железобетонные элементы", "Металлические конструкции", "Материалы", "Сборочная конструкция"})
        Me.Button2.Text = "Загрузить фото"
        Me.Button2.AutoSize = True
        Me.Button1.Text = "Удалить фото"
        Me.Button1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 3, 0)
        Me.TableLayoutPanel1.Dock = DockStyle.Top
        Me.TableLayoutPanel1.Height = 32
        '
        'TableLayoutPanel2: подкатегория
        '
        Me.Label2.Text = "Подкатегория"
        Me.Label2.AutoSize = True
        Me.Label2.Anchor = AnchorStyles.Left
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Dock = DockStyle.Fill
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        Me.TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBox10, 1, 0)
        Me.TableLayoutPanel2.Dock = DockStyle.Top
        Me.TableLayoutPanel2.Height = 30
        '
        'DataGridView2: свойство, значение, номер в спецификации
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Свойство"
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.HeaderText = "Значение"
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.Column1.HeaderText = "№"
        Me.Column1.Width = 50
        Me.Column1.ReadOnly = True
        Me.Column4.HeaderText = ""
        Me.Column4.Visible = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.Column1, Me.Column4})
        Me.DataGridView2.Dock = DockStyle.Fill
        '
        'DataGridView1: характеристики, столбец 2 удаляет строку
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Характеристика"
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.HeaderText = "Значение"
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.Width = 30
        Me.DataGridViewImageColumn1.Image = My.Resources.delete.ToBitmap
        Me.DataGridViewImageColumn1.ToolTipText = "Удалить строку"
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewImageColumn1})
        Me.DataGridView1.Dock = DockStyle.Fill
        Me.Button3.Text = "Добавить характеристику"
        Me.Button3.Dock = DockStyle.Bottom
        Me.TabPage1.Text = "Характеристики"
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        Me.TabPage1.Controls.Add(Me.Button3)
        '
        'DataGridView3: комплект (наименование, количество, единица), столбец 3 удаляет строку
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn6.HeaderText = "Кол-во"
        Me.DataGridViewTextBoxColumn6.Width = 60
        Me.Column2.HeaderText = "Ед."
        Me.Column2.Width = 50
        Me.Column3.HeaderText = ""
        Me.Column3.Width = 30
        Me.Column3.Image = My.Resources.delete.ToBitmap
        Me.Column3.ToolTipText = "Удалить строку"
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.Columns.AddRange(New DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.Column2, Me.Column3})
        Me.DataGridView3.Dock = DockStyle.Fill
        Me.Button4.Text = "Добавить в комплект"
        Me.Button4.Dock = DockStyle.Bottom
        Me.GroupBox1.Text = "Состав комплекта"
        Me.GroupBox1.Dock = DockStyle.Fill
        Me.GroupBox1.Controls.Add(Me.DataGridView3)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.TabPage2.Text = "Комплект"
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = DockStyle.Fill
        '
        'SplitContainer10: свойства слева, характеристики и комплект справа
        '
        Me.SplitContainer10.Name = "SplitContainer10"
        Me.SplitContainer10.Dock = DockStyle.Fill
        Me.SplitContainer10.Panel1.Controls.Add(Me.DataGridView2)
        Me.SplitContainer10.Panel2.Controls.Add(Me.TabControl1)
        '
        'Инфо
        '
        Me.ClientSize = New System.Drawing.Size(820, 620)
        Me.Controls.Add(Me.SplitContainer10)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ToolStrip10)
        Me.Name = "Инфо"
        Me.Text = "Информация о позиции каталога"
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub
End Class
