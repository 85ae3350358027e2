Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Dim DataGridViewCellStyle159 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle160 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle161 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle162 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle163 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle164 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle165 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle166 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle167 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle168 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.Text = "Добавить"
        Me.ToolStripButton16.ToolTipText = "Добавить позицию"
        '
        'ToolStripButton64
        '
        Me.ToolStripButton64.AutoSize = False
        Me.ToolStripButton64.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton64.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton64.Image = CType(resources.GetObject("ToolStripButton64.Image"), System.Drawing.Image)
        Me.ToolStripButton64.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton64.Name = "ToolStripButton64"
        Me.ToolStripButton64.Size = New System.Drawing.Size(95, 23)
        Me.ToolStripButton64.Text = "Сортировка"
        Me.ToolStripButton64.ToolTipText = "Сортировка по алфавиту"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton40
        '
        Me.ToolStripButton40.AutoSize = False
        Me.ToolStripButton40.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton40.Image = CType(resources.GetObject("ToolStripButton40.Image"), System.Drawing.Image)
        Me.ToolStripButton40.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton40.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton40.Name = "ToolStripButton40"
        Me.ToolStripButton40.Size = New System.Drawing.Size(90, 23)
        Me.ToolStripButton40.Text = "Стоимость"
        Me.ToolStripButton40.ToolTipText = "Стоимость арматуры НИЛЕД"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 30)
        '
        'TabPage33
        '
        Me.TabPage33.BackColor = System.Drawing.Color.Green
        Me.TabPage33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage33.Controls.Add(Me.DataGridView330)
        Me.TabPage33.Controls.Add(Me.GroupBox12)
        Me.TabPage33.Controls.Add(Me.ToolStrip16)
        Me.TabPage33.Location = New System.Drawing.Point(4, 28)
        Me.TabPage33.Name = "TabPage33"
        Me.TabPage33.Size = New System.Drawing.Size(1175, 581)
        Me.TabPage33.TabIndex = 2
        Me.TabPage33.Text = "Ведомость объёмов работ"
        '
        'DataGridView330
        '
        Me.DataGridView330.AllowUserToAddRows = False
        Me.DataGridView330.AllowUserToDeleteRows = False
        Me.DataGridView330.AllowUserToResizeRows = False
        Me.DataGridView330.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView330.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView330.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle159.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle159.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle159.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle159.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle159.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle159.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle159.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView330.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle159
        Me.DataGridView330.ColumnHeadersHeight = 25
        Me.DataGridView330.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView330.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn134, Me.DataGridViewTextBoxColumn135, Me.DataGridViewTextBoxColumn136, Me.DataGridViewTextBoxColumn137, Me.DataGridViewTextBoxColumn138, Me.DataGridViewImageColumn34})
        DataGridViewCellStyle160.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle160.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle160.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle160.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle160.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle160.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle160.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView330.DefaultCellStyle = DataGridViewCellStyle160
        Me.DataGridView330.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView330.EnableHeadersVisualStyles = False
        Me.DataGridView330.GridColor = System.Drawing.Color.Black
        Me.DataGridView330.Location = New System.Drawing.Point(0, 30)
        Me.DataGridView330.Name = "DataGridView330"
        Me.DataGridView330.RowHeadersVisible = False
        Me.DataGridView330.RowHeadersWidth = 10
        Me.DataGridView330.Size = New System.Drawing.Size(1171, 467)
        Me.DataGridView330.TabIndex = 26
        Me.DataGridView330.Visible = False
        '
        'DataGridViewTextBoxColumn134
        '
        Me.DataGridViewTextBoxColumn134.ContextMenuStrip = Me.ContextMenuStrip180
        DataGridViewCellStyle161.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle161.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle161.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn134.DefaultCellStyle = DataGridViewCellStyle161
        Me.DataGridViewTextBoxColumn134.HeaderText = "№"
        Me.DataGridViewTextBoxColumn134.Name = "DataGridViewTextBoxColumn134"
        Me.DataGridViewTextBoxColumn134.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn134.ToolTipText = "Номер позиции"
        Me.DataGridViewTextBoxColumn134.Width = 50
        '
        'ContextMenuStrip180
        '
        Me.ContextMenuStrip180.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ContextMenuStrip180.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem51, Me.ToolStripMenuItem52})
        Me.ContextMenuStrip180.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.ContextMenuStrip180.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip180.ShowImageMargin = False
        Me.ContextMenuStrip180.Size = New System.Drawing.Size(187, 48)
        '
        'ToolStripMenuItem51
        '
        Me.ToolStripMenuItem51.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem51.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem51.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem51.Name = "ToolStripMenuItem51"
        Me.ToolStripMenuItem51.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem51.Text = "1. Сквозная нумерация"
        Me.ToolStripMenuItem51.ToolTipText = "Заменить"
        '
        'ToolStripMenuItem52
        '
        Me.ToolStripMenuItem52.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem52.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem52.Name = "ToolStripMenuItem52"
        Me.ToolStripMenuItem52.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem52.Text = "2. Нумерация разделов"
        '
        'DataGridViewTextBoxColumn135
        '
        Me.DataGridViewTextBoxColumn135.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle162.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle162.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle162.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn135.DefaultCellStyle = DataGridViewCellStyle162
        Me.DataGridViewTextBoxColumn135.HeaderText = "Наименование работ"
        Me.DataGridViewTextBoxColumn135.Name = "DataGridViewTextBoxColumn135"
        Me.DataGridViewTextBoxColumn135.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn135.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn135.ToolTipText = "Наименование работ"
        '
        'DataGridViewTextBoxColumn136
        '
        DataGridViewCellStyle163.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle163.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle163.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn136.DefaultCellStyle = DataGridViewCellStyle163
        Me.DataGridViewTextBoxColumn136.HeaderText = "Количество"
        Me.DataGridViewTextBoxColumn136.Name = "DataGridViewTextBoxColumn136"
        Me.DataGridViewTextBoxColumn136.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn136.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn136.Width = 110
        '
        'DataGridViewTextBoxColumn137
        '
        DataGridViewCellStyle164.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle164.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle164.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle164.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle164.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn137.DefaultCellStyle = DataGridViewCellStyle164
        Me.DataGridViewTextBoxColumn137.HeaderText = "Ед. изм."
        Me.DataGridViewTextBoxColumn137.Name = "DataGridViewTextBoxColumn137"
        Me.DataGridViewTextBoxColumn137.ReadOnly = True
        Me.DataGridViewTextBoxColumn137.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn137.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn137.ToolTipText = "Единица измерения"
        '
        'DataGridViewTextBoxColumn138
        '
        DataGridViewCellStyle165.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle165.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle165.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn138.DefaultCellStyle = DataGridViewCellStyle165
        Me.DataGridViewTextBoxColumn138.HeaderText = "Примечание"
        Me.DataGridViewTextBoxColumn138.Name = "DataGridViewTextBoxColumn138"
        Me.DataGridViewTextBoxColumn138.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn138.Width = 150
        '
        'DataGridViewImageColumn34
        '
        Me.DataGridViewImageColumn34.HeaderText = ""
        Me.DataGridViewImageColumn34.Image = CType(resources.GetObject("DataGridViewImageColumn34.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn34.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn34.Name = "DataGridViewImageColumn34"
        Me.DataGridViewImageColumn34.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn34.ToolTipText = "Удалить позицию"
        Me.DataGridViewImageColumn34.Width = 30
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.Color.Green
        Me.GroupBox12.Controls.Add(Me.TextBox8)
        Me.GroupBox12.Controls.Add(Me.RichTextBox3)
        Me.GroupBox12.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox12.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox12.ForeColor = System.Drawing.Color.White
        Me.GroupBox12.Location = New System.Drawing.Point(0, 497)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.GroupBox12.Size = New System.Drawing.Size(1171, 80)
        Me.GroupBox12.TabIndex = 25
        Me.GroupBox12.TabStop = False
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.White
        Me.TextBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox8.Font = New System.Drawing.Font("Times New Roman", 24.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox8.ForeColor = System.Drawing.Color.Red
        Me.TextBox8.Location = New System.Drawing.Point(10, 19)
        Me.TextBox8.Multiline = True
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.Size = New System.Drawing.Size(1151, 51)
        Me.TextBox8.TabIndex = 1
        Me.TextBox8.Text = "ДАННАЯ ВЕДОМОСТЬ ЯВЛЯЕТСЯ УСЛОВНОЙ!!!"
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RichTextBox3
        '
        Me.RichTextBox3.BackColor = System.Drawing.Color.White
        Me.RichTextBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox3.Location = New System.Drawing.Point(10, 19)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.ReadOnly = True
        Me.RichTextBox3.Size = New System.Drawing.Size(1151, 51)
        Me.RichTextBox3.TabIndex = 0
        Me.RichTextBox3.Text = ""
        '
        'ToolStrip16
        '
        Me.ToolStrip16.AutoSize = False
        Me.ToolStrip16.BackColor = System.Drawing.Color.Green
        Me.ToolStrip16.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip16.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton65, Me.ToolStripSeparator38, Me.ToolStripButton66, Me.ToolStripSeparator39, Me.ToolStripButton67, Me.ToolStripButton68, Me.ToolStripButton69, Me.ToolStripButton70, Me.ToolStripButton71, Me.ToolStripSeparator40})
        Me.ToolStrip16.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip16.Name = "ToolStrip16"
        Me.ToolStrip16.Size = New System.Drawing.Size(1171, 30)
        Me.ToolStrip16.TabIndex = 23
        Me.ToolStrip16.Text = "ToolStrip16"
        '
        'ToolStripButton65
        '
        Me.ToolStripButton65.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton65.Image = CType(resources.GetObject("ToolStripButton65.Image"), System.Drawing.Image)
        Me.ToolStripButton65.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton65.Name = "ToolStripButton65"
        Me.ToolStripButton65.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton65.Text = "Настройки"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton66
        '
        Me.ToolStripButton66.AutoSize = False
        Me.ToolStripButton66.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton66.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton66.Image = CType(resources.GetObject("ToolStripButton66.Image"), System.Drawing.Image)
        Me.ToolStripButton66.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton66.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.ToolStripButton66.Name = "ToolStripButton66"
        Me.ToolStripButton66.Size = New System.Drawing.Size(180, 23)
        Me.ToolStripButton66.Text = "Ведомость объёмов работ"
        Me.ToolStripButton66.ToolTipText = "Сформировать общую спецификацию"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Margin = New System.Windows.Forms.Padding(2, 0, 3, 0)
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton67
        '
        Me.ToolStripButton67.AutoSize = False
        Me.ToolStripButton67.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton67.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton67.Image = CType(resources.GetObject("ToolStripButton67.Image"), System.Drawing.Image)
        Me.ToolStripButton67.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton67.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton67.Name = "ToolStripButton67"
        Me.ToolStripButton67.Size = New System.Drawing.Size(53, 23)
        Me.ToolStripButton67.Text = "Вниз"
        Me.ToolStripButton67.ToolTipText = "Опустить позицию вниз"
        '
        'ToolStripButton68
        '
        Me.ToolStripButton68.AutoSize = False
        Me.ToolStripButton68.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton68.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton68.Image = CType(resources.GetObject("ToolStripButton68.Image"), System.Drawing.Image)
        Me.ToolStripButton68.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton68.Name = "ToolStripButton68"
        Me.ToolStripButton68.Size = New System.Drawing.Size(58, 23)
        Me.ToolStripButton68.Text = "Вверх"
        Me.ToolStripButton68.ToolTipText = "Поднять позицию вверх"
        '
        'ToolStripButton69
        '
        Me.ToolStripButton69.AutoSize = False
        Me.ToolStripButton69.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton69.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton69.Image = CType(resources.GetObject("ToolStripButton69.Image"), System.Drawing.Image)
        Me.ToolStripButton69.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton69.Name = "ToolStripButton69"
        Me.ToolStripButton69.Size = New System.Drawing.Size(79, 23)
        Me.ToolStripButton69.Text = "Добавить"
        Me.ToolStripButton69.ToolTipText = "Добавить позицию"
        '
        'ToolStripButton70
        '
        Me.ToolStripButton70.AutoSize = False
        Me.ToolStripButton70.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton70.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton70.Image = CType(resources.GetObject("ToolStripButton70.Image"), System.Drawing.Image)
        Me.ToolStripButton70.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton70.Name = "ToolStripButton70"
        Me.ToolStripButton70.Size = New System.Drawing.Size(71, 23)
        Me.ToolStripButton70.Text = "Удалить"
        Me.ToolStripButton70.ToolTipText = "Удалить позицию"
        '
        'ToolStripButton71
        '
        Me.ToolStripButton71.AutoSize = False
        Me.ToolStripButton71.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton71.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton71.Image = CType(resources.GetObject("ToolStripButton71.Image"), System.Drawing.Image)
        Me.ToolStripButton71.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton71.Name = "ToolStripButton71"
        Me.ToolStripButton71.Size = New System.Drawing.Size(95, 23)
        Me.ToolStripButton71.Text = "Сортировка"
        Me.ToolStripButton71.ToolTipText = "Сортировка по алфавиту"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Margin = New System.Windows.Forms.Padding(2, 0, 3, 0)
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStrip3
        '
        Me.ToolStrip3.AutoSize = False
        Me.ToolStrip3.BackColor = System.Drawing.Color.Green
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton44, Me.ToolStripSeparator26, Me.ToolStripButton11, Me.ToolStripSeparator4, Me.ToolStripButton10, Me.ToolStripSeparator13, Me.ToolStripButton31, Me.ToolStripSeparator7, Me.ToolStripButton17, Me.ToolStripLabel2})
        Me.ToolStrip3.Location = New System.Drawing.Point(283, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(1186, 30)
        Me.ToolStrip3.TabIndex = 16
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripButton44
        '
        Me.ToolStripButton44.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton44.AutoSize = False
        Me.ToolStripButton44.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton44.Image = CType(resources.GetObject("ToolStripButton44.Image"), System.Drawing.Image)
        Me.ToolStripButton44.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton44.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton44.Name = "ToolStripButton44"
        Me.ToolStripButton44.Size = New System.Drawing.Size(126, 23)
        Me.ToolStripButton44.Text = "Сохранить в Excel"
        Me.ToolStripButton44.ToolTipText = "Сохранить результат в Excel"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator26.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton11.AutoSize = False
        Me.ToolStripButton11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(126, 23)
        Me.ToolStripButton11.Text = "Сохранить в Word"
        Me.ToolStripButton11.ToolTipText = "Сохранить результат в Word"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton10.AutoSize = False
        Me.ToolStripButton10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(118, 23)
        Me.ToolStripButton10.Text = "Сохранить в PDF"
        Me.ToolStripButton10.ToolTipText = "Сохранить результат в PDF"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton31
        '
        Me.ToolStripButton31.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton31.AutoSize = False
        Me.ToolStripButton31.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton31.Image = CType(resources.GetObject("ToolStripButton31.Image"), System.Drawing.Image)
        Me.ToolStripButton31.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton31.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton31.Name = "ToolStripButton31"
        Me.ToolStripButton31.Size = New System.Drawing.Size(124, 23)
        Me.ToolStripButton31.Text = "Сохранить в DWG"
        Me.ToolStripButton31.ToolTipText = "Сохранить результат в DWG"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton17.AutoSize = False
        Me.ToolStripButton17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton17.Image = CType(resources.GetObject("ToolStripButton17.Image"), System.Drawing.Image)
        Me.ToolStripButton17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStripButton17.Size = New System.Drawing.Size(117, 23)
        Me.ToolStripButton17.Text = "Печать таблицы"
        Me.ToolStripButton17.ToolTipText = "Сформировать таблицу для печати"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel2.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripLabel2.Size = New System.Drawing.Size(0, 27)
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Green
        Me.GroupBox7.Controls.Add(Me.DataGridView3)
        Me.GroupBox7.Controls.Add(Me.TableLayoutPanel13)
        Me.GroupBox7.Controls.Add(Me.TableLayoutPanel12)
        Me.GroupBox7.Controls.Add(Me.TableLayoutPanel11)
        Me.GroupBox7.Controls.Add(Me.TableLayoutPanel10)
        Me.GroupBox7.Controls.Add(Me.TableLayoutPanel8)
        Me.GroupBox7.Controls.Add(Me.TableLayoutPanel7)
        Me.GroupBox7.Controls.Add(Me.TableLayoutPanel6)
        Me.GroupBox7.Controls.Add(Me.TableLayoutPanel5)
        Me.GroupBox7.Controls.Add(Me.TableLayoutPanel4)
        Me.GroupBox7.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBox7.Controls.Add(Me.GroupBox10)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox7.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.White
        Me.GroupBox7.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(5, 0, 5, 5)
        Me.GroupBox7.Size = New System.Drawing.Size(280, 643)
        Me.GroupBox7.TabIndex = 15
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Ввод"
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.AllowUserToResizeRows = False
        Me.DataGridView3.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView3.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle166.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle166.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle166.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle166.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle166.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle166.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle166.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle166
        Me.DataGridView3.ColumnHeadersHeight = 25
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn1, Me.DataGridViewImageColumn2, Me.DataGridViewTextBoxColumn3, Me.Column62})
        DataGridViewCellStyle167.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle167.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle167.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle167.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle167.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle167.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle167.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView3.DefaultCellStyle = DataGridViewCellStyle167
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.EnableHeadersVisualStyles = False
        Me.DataGridView3.GridColor = System.Drawing.Color.Black
        Me.DataGridView3.Location = New System.Drawing.Point(5, 289)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.RowHeadersWidth = 10
        Me.DataGridView3.Size = New System.Drawing.Size(270, 250)
        Me.DataGridView3.TabIndex = 68
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewComboBoxColumn1.ContextMenuStrip = Me.ContextMenuStrip5
        DataGridViewCellStyle168.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle168.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle168.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn1.DefaultCellStyle = DataGridViewCellStyle168
        Me.DataGridViewComboBoxColumn1.HeaderText = "Провод TELREVAN"
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'ContextMenuStrip5
        '
        Me.ContextMenuStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem13, Me.ToolStripMenuItem14})
        Me.ContextMenuStrip5.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip5.Size = New System.Drawing.Size(156, 48)
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Image = CType(resources.GetObject("ToolStripMenuItem13.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem13.Text = "Добавить цепь"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Image = CType(resources.GetObject("ToolStripMenuItem14.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem14.Text = "Удалить цепь"
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.HeaderText = ""
        Me.DataGridViewImageColumn2.Image = CType(resources.GetObject("DataGridViewImageColumn2.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn2.Visible = False
        Me.DataGridViewImageColumn2.Width = 30
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Visible = False
        '
        'Column62
        '
        Me.Column62.HeaderText = ""
        Me.Column62.Image = CType(resources.GetObject("Column62.Image"), System.Drawing.Image)
        Me.Column62.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column62.Name = "Column62"
        Me.Column62.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column62.ToolTipText = "Удалить провод"
        Me.Column62.Width = 30
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.Label195, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.TextBox106, 1, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(5, 539)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel13.TabIndex = 82
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label195.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label195.Location = New System.Drawing.Point(1, 1)
        Me.Label195.Margin = New System.Windows.Forms.Padding(1)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(210, 28)
        Me.Label195.TabIndex = 67
        Me.Label195.Text = "8. Запас провода / кабеля, %:"
        Me.Label195.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox106
        '
        Me.TextBox106.BackColor = System.Drawing.Color.White
        Me.TextBox106.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox106.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox106.ForeColor = System.Drawing.Color.Black
        Me.TextBox106.Location = New System.Drawing.Point(217, 1)
        Me.TextBox106.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox106.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox106.Name = "TextBox106"
        Me.TextBox106.Size = New System.Drawing.Size(52, 25)
        Me.TextBox106.TabIndex = 66
        Me.TextBox106.Text = "4,5"
        Me.TextBox106.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 2
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.Label26, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Button26, 1, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(5, 259)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel12.TabIndex = 81
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label26.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label26.Location = New System.Drawing.Point(1, 1)
        Me.Label26.Margin = New System.Windows.Forms.Padding(1)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(54, 28)
        Me.Label26.TabIndex = 24
        Me.Label26.Text = "Марка"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button26
        '
        Me.Button26.BackgroundImage = CType(resources.GetObject("Button26.BackgroundImage"), System.Drawing.Image)
        Me.Button26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button26.Location = New System.Drawing.Point(241, 1)
        Me.Button26.Margin = New System.Windows.Forms.Padding(1)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(28, 28)
        Me.Button26.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.Button26, "Добавить провод")
        Me.Button26.UseVisualStyleBackColor = True
        Me.Button26.Visible = False
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.ComboBox37, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Label22, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(5, 229)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel11.TabIndex = 80
        '
        'ComboBox37
        '
        Me.ComboBox37.BackColor = System.Drawing.Color.White
        Me.ComboBox37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox37.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox37.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox37.ForeColor = System.Drawing.Color.Black
        Me.ComboBox37.FormattingEnabled = True
        Me.ComboBox37.Location = New System.Drawing.Point(191, 2)
        Me.ComboBox37.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBox37.Name = "ComboBox37"
        Me.ComboBox37.Size = New System.Drawing.Size(77, 27)
        Me.ComboBox37.Sorted = True
        Me.ComboBox37.TabIndex = Form1.ALink_INTEGER
        Me.ToolTip1.SetToolTip(Me.ComboBox37, "Изменение проводов для ВЛН")
        Me.ComboBox37.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label22.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label22.Location = New System.Drawing.Point(1, 1)
        Me.Label22.Margin = New System.Windows.Forms.Padding(1)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(141, 28)
        Me.Label22.TabIndex = 59
        Me.Label22.Text = "7. Провод / кабель:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBox105, 1, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(5, 199)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel10.TabIndex = 79
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label18.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.Location = New System.Drawing.Point(1, 1)
        Me.Label18.Margin = New System.Windows.Forms.Padding(1)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(147, 28)
        Me.Label18.TabIndex = 57
        Me.Label18.Text = "6. N переходов, шт.:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox105
        '
        Me.TextBox105.BackColor = System.Drawing.Color.White
        Me.TextBox105.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox105.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox105.Location = New System.Drawing.Point(190, 1)
        Me.TextBox105.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox105.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox105.Name = "TextBox105"
        Me.TextBox105.Size = New System.Drawing.Size(79, 25)
        Me.TextBox105.TabIndex = 58
        Me.TextBox105.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Label17, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBox104, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(5, 169)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel8.TabIndex = 77
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label17.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.Location = New System.Drawing.Point(1, 1)
        Me.Label17.Margin = New System.Windows.Forms.Padding(1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(186, 28)
        Me.Label17.TabIndex = 55
        Me.Label17.Text = "5. N анкерных углов, шт.:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox104
        '
        Me.TextBox104.BackColor = System.Drawing.Color.White
        Me.TextBox104.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox104.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox104.Location = New System.Drawing.Point(190, 1)
        Me.TextBox104.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox104.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox104.Name = "TextBox104"
        Me.TextBox104.Size = New System.Drawing.Size(79, 25)
        Me.TextBox104.TabIndex = 56
        Me.TextBox104.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.ComboBox103, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(5, 139)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel7.TabIndex = 76
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label13.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.Location = New System.Drawing.Point(1, 1)
        Me.Label13.Margin = New System.Windows.Forms.Padding(1)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(159, 28)
        Me.Label13.TabIndex = 53
        Me.Label13.Text = "4. Сложность трассы:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox103
        '
        Me.ComboBox103.BackColor = System.Drawing.Color.White
        Me.ComboBox103.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox103.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox103.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox103.FormattingEnabled = True
        Me.ComboBox103.Items.AddRange(New Object() {"Простая", "Средняя", "Сложная"})
        Me.ComboBox103.Location = New System.Drawing.Point(163, 1)
        Me.ComboBox103.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox103.Name = "ComboBox103"
        Me.ComboBox103.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox103.Size = New System.Drawing.Size(106, 26)
        Me.ComboBox103.TabIndex = 54
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label19, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TextBox102, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(5, 109)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel6.TabIndex = 75
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label19.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(1, 1)
        Me.Label19.Margin = New System.Windows.Forms.Padding(1)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(180, 28)
        Me.Label19.TabIndex = 43
        Me.Label19.Text = "3. Средняя L пролета, м:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox102
        '
        Me.TextBox102.BackColor = System.Drawing.Color.White
        Me.TextBox102.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox102.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox102.Location = New System.Drawing.Point(191, 2)
        Me.TextBox102.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox102.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox102.Name = "TextBox102"
        Me.TextBox102.Size = New System.Drawing.Size(77, 25)
        Me.TextBox102.TabIndex = 44
        Me.TextBox102.Text = "50"
        Me.TextBox102.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label20, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox101, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(5, 79)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel5.TabIndex = 74
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label20.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label20.Location = New System.Drawing.Point(1, 1)
        Me.Label20.Margin = New System.Windows.Forms.Padding(1)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(143, 28)
        Me.Label20.TabIndex = 41
        Me.Label20.Text = "2. Длина трассы, м:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox101
        '
        Me.TextBox101.BackColor = System.Drawing.Color.White
        Me.TextBox101.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox101.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox101.Location = New System.Drawing.Point(191, 2)
        Me.TextBox101.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox101.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox101.Name = "TextBox101"
        Me.TextBox101.Size = New System.Drawing.Size(77, 25)
        Me.TextBox101.TabIndex = 42
        Me.TextBox101.Text = "1000"
        Me.TextBox101.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.ComboBox100, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(5, 49)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel4.TabIndex = 73
        '
        'ComboBox100
        '
        Me.ComboBox100.BackColor = System.Drawing.Color.White
        Me.ComboBox100.ContextMenuStrip = Me.ContextMenuStrip50
        Me.ComboBox100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox100.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox100.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox100.FormattingEnabled = True
        Me.ComboBox100.Location = New System.Drawing.Point(2, 2)
        Me.ComboBox100.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBox100.Name = "ComboBox100"
        Me.ComboBox100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox100.Size = New System.Drawing.Size(266, 26)
        Me.ComboBox100.TabIndex = 25
        '
        'ContextMenuStrip50
        '
        Me.ContextMenuStrip50.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem300, Me.ToolStripMenuItem310, Me.ToolStripMenuItem320, Me.ToolStripMenuItem330, Me.ToolStripMenuItem340, Me.ToolStripMenuItem350, Me.ToolStripMenuItem360, Me.ToolStripMenuItem370, Me.ToolStripMenuItem380, Me.ToolStripMenuItem390, Me.ToolStripMenuItem400, Me.ToolStripMenuItem410, Me.ToolStripMenuItem420, Me.ToolStripMenuItem490, Me.ToolStripMenuItem500, Me.ToolStripMenuItem520, Me.ToolStripMenuItem530})
        Me.ContextMenuStrip50.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip50.Size = New System.Drawing.Size(206, 378)
        '
        'ToolStripMenuItem300
        '
        Me.ToolStripMenuItem300.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem300.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem300.Image = CType(resources.GetObject("ToolStripMenuItem300.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem300.Name = "ToolStripMenuItem300"
        Me.ToolStripMenuItem300.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem300.Text = "1. НИЛЕД"
        '
        'ToolStripMenuItem310
        '
        Me.ToolStripMenuItem310.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem310.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem310.Image = CType(resources.GetObject("ToolStripMenuItem310.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem310.Name = "ToolStripMenuItem310"
        Me.ToolStripMenuItem310.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem310.Text = "2. ВЛ 0,4 кВ"
        '
        'ToolStripMenuItem320
        '
        Me.ToolStripMenuItem320.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem320.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem320.Image = CType(resources.GetObject("ToolStripMenuItem320.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem320.Name = "ToolStripMenuItem320"
        Me.ToolStripMenuItem320.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem320.Text = "3. ВЛН 0,4 кВ"
        '
        'ToolStripMenuItem330
        '
        Me.ToolStripMenuItem330.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem330.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem330.Image = CType(resources.GetObject("ToolStripMenuItem330.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem330.Name = "ToolStripMenuItem330"
        Me.ToolStripMenuItem330.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem330.Text = "4. ВЛ 6-20 кВ"
        '
        'ToolStripMenuItem340
        '
        Me.ToolStripMenuItem340.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem340.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem340.Image = CType(resources.GetObject("ToolStripMenuItem340.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem340.Name = "ToolStripMenuItem340"
        Me.ToolStripMenuItem340.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem340.Text = "5. ВЛ 35 кВ"
        '
        'ToolStripMenuItem350
        '
        Me.ToolStripMenuItem350.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem350.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem350.Image = CType(resources.GetObject("ToolStripMenuItem350.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem350.Name = "ToolStripMenuItem350"
        Me.ToolStripMenuItem350.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem350.Text = "6. ВЛ 110 кВ"
        '
        'ToolStripMenuItem360
        '
        Me.ToolStripMenuItem360.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem360.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem360.Image = CType(resources.GetObject("ToolStripMenuItem360.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem360.Name = "ToolStripMenuItem360"
        Me.ToolStripMenuItem360.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem360.Text = "7. ВЛ 220 кВ"
        '
        'ToolStripMenuItem370
        '
        Me.ToolStripMenuItem370.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem370.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem370.Image = CType(resources.GetObject("ToolStripMenuItem370.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem370.Name = "ToolStripMenuItem370"
        Me.ToolStripMenuItem370.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem370.Text = "8. Совместная подвеска"
        '
        'ToolStripMenuItem380
        '
        Me.ToolStripMenuItem380.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem380.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem380.Image = CType(resources.GetObject("ToolStripMenuItem380.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem380.Name = "ToolStripMenuItem380"
        Me.ToolStripMenuItem380.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem380.Text = "9. Освещение"
        '
        'ToolStripMenuItem390
        '
        Me.ToolStripMenuItem390.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem390.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem390.Image = CType(resources.GetObject("ToolStripMenuItem390.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem390.Name = "ToolStripMenuItem390"
        Me.ToolStripMenuItem390.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem390.Text = "10. TELREVAN - 2"
        '
        'ToolStripMenuItem400
        '
        Me.ToolStripMenuItem400.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem400.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem400.Image = CType(resources.GetObject("ToolStripMenuItem400.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem400.Name = "ToolStripMenuItem400"
        Me.ToolStripMenuItem400.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem400.Text = "11. TELREVAN - 3"
        '
        'ToolStripMenuItem410
        '
        Me.ToolStripMenuItem410.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem410.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem410.Image = CType(resources.GetObject("ToolStripMenuItem410.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem410.Name = "ToolStripMenuItem410"
        Me.ToolStripMenuItem410.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem410.Text = "12. TELREVAN - 4"
        '
        'ToolStripMenuItem420
        '
        Me.ToolStripMenuItem420.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem420.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem420.Image = CType(resources.GetObject("ToolStripMenuItem420.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem420.Name = "ToolStripMenuItem420"
        Me.ToolStripMenuItem420.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem420.Text = "13. АС"
        '
        'ToolStripMenuItem490
        '
        Me.ToolStripMenuItem490.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem490.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem490.Image = CType(resources.GetObject("ToolStripMenuItem490.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem490.Name = "ToolStripMenuItem490"
        Me.ToolStripMenuItem490.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem490.Text = "14. Казахстан"
        '
        'ToolStripMenuItem500
        '
        Me.ToolStripMenuItem500.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem500.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem500.Image = CType(resources.GetObject("ToolStripMenuItem500.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem500.Name = "ToolStripMenuItem500"
        Me.ToolStripMenuItem500.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem500.Text = "15. Монголия"
        '
        'ToolStripMenuItem520
        '
        Me.ToolStripMenuItem520.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem520.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem520.Image = CType(resources.GetObject("ToolStripMenuItem520.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem520.Name = "ToolStripMenuItem520"
        Me.ToolStripMenuItem520.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem520.Text = "16. Беларусь"
        '
        'ToolStripMenuItem530
        '
        Me.ToolStripMenuItem530.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem530.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem530.Image = CType(resources.GetObject("ToolStripMenuItem530.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem530.Name = "ToolStripMenuItem530"
        Me.ToolStripMenuItem530.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem530.Text = "17. Украина"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
    End Sub
End Class
