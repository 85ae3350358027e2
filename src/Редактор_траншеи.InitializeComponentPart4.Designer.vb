Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle97 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle98 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle99 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle100 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle101 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle102 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle103 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle104 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle105 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle106 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle107 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle108 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle109 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle110 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle111 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle112 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle113 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle114 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle115 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridViewTextBoxColumn31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn31.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn31.Width = 200
        '
        'DataGridViewTextBoxColumn32
        '
        DataGridViewCellStyle97.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle97
        Me.DataGridViewTextBoxColumn32.HeaderText = "Sрасч, м2"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn32.ToolTipText = "Расчетная площадь"
        Me.DataGridViewTextBoxColumn32.Width = 80
        '
        'DataGridViewTextBoxColumn33
        '
        DataGridViewCellStyle98.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle98
        Me.DataGridViewTextBoxColumn33.HeaderText = "N, шт."
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn33.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn33.Width = 60
        '
        'DataGridViewComboBoxColumn3
        '
        Me.DataGridViewComboBoxColumn3.ContextMenuStrip = Me.ContextMenuStrip11
        DataGridViewCellStyle99.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewComboBoxColumn3.DefaultCellStyle = DataGridViewCellStyle99
        Me.DataGridViewComboBoxColumn3.HeaderText = "Ед.изм."
        Me.DataGridViewComboBoxColumn3.Name = "DataGridViewComboBoxColumn3"
        Me.DataGridViewComboBoxColumn3.ReadOnly = True
        Me.DataGridViewComboBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewComboBoxColumn3.ToolTipText = "Единица измерения"
        Me.DataGridViewComboBoxColumn3.Width = 80
        '
        'ContextMenuStrip11
        '
        Me.ContextMenuStrip11.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip11.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem5})
        Me.ContextMenuStrip11.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip11.Size = New System.Drawing.Size(199, 48)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripMenuItem4.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(198, 22)
        Me.ToolStripMenuItem4.Text = "1. На погонные метры"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(198, 22)
        Me.ToolStripMenuItem5.Text = "2. На трубный блок"
        '
        'DataGridViewTextBoxColumn34
        '
        DataGridViewCellStyle100.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn34.DefaultCellStyle = DataGridViewCellStyle100
        Me.DataGridViewTextBoxColumn34.HeaderText = "Через, м"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn34.ToolTipText = "Количество через определенный участок"
        Me.DataGridViewTextBoxColumn34.Width = 70
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.ContextMenuStrip = Me.ContextMenuStrip3
        DataGridViewCellStyle101.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle101
        Me.DataGridViewTextBoxColumn35.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn35.ToolTipText = "Наименование для объема работ"
        Me.DataGridViewTextBoxColumn35.Width = 200
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip3.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewImageColumn5
        '
        DataGridViewCellStyle102.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle102.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle102.NullValue = Nothing
        Me.DataGridViewImageColumn5.DefaultCellStyle = DataGridViewCellStyle102
        Me.DataGridViewImageColumn5.HeaderText = ""
        Me.DataGridViewImageColumn5.Image = CType(resources.GetObject("DataGridViewImageColumn5.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn5.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        Me.DataGridViewImageColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn5.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn5.Width = 30
        '
        'DataGridViewTextBoxColumn36
        '
        Me.DataGridViewTextBoxColumn36.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.Visible = False
        '
        'DataGridViewTextBoxColumn37
        '
        Me.DataGridViewTextBoxColumn37.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.Visible = False
        '
        'GroupBox2D
        '
        Me.GroupBox2D.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2D.Controls.Add(Me.TextBox11D)
        Me.GroupBox2D.Controls.Add(Me.Label20D)
        Me.GroupBox2D.Controls.Add(Me.Button15D)
        Me.GroupBox2D.Controls.Add(Me.ComboBox9D)
        Me.GroupBox2D.Controls.Add(Me.Label21D)
        Me.GroupBox2D.Controls.Add(Me.Label19D)
        Me.GroupBox2D.Controls.Add(Me.Button14D)
        Me.GroupBox2D.Controls.Add(Me.ComboBox8D)
        Me.GroupBox2D.Controls.Add(Me.Label15D)
        Me.GroupBox2D.Controls.Add(Me.TextBox7D)
        Me.GroupBox2D.Controls.Add(Me.Label14D)
        Me.GroupBox2D.Controls.Add(Me.Label13D)
        Me.GroupBox2D.Controls.Add(Me.ComboBox7D)
        Me.GroupBox2D.Controls.Add(Me.Label12D)
        Me.GroupBox2D.Controls.Add(Me.TextBox6D)
        Me.GroupBox2D.Controls.Add(Me.Label11D)
        Me.GroupBox2D.Controls.Add(Me.Button9D)
        Me.GroupBox2D.Controls.Add(Me.ComboBox6D)
        Me.GroupBox2D.Controls.Add(Me.Label10D)
        Me.GroupBox2D.Controls.Add(Me.TextBox5D)
        Me.GroupBox2D.Controls.Add(Me.Button8D)
        Me.GroupBox2D.Controls.Add(Me.Label9D)
        Me.GroupBox2D.Controls.Add(Me.ComboBox5D)
        Me.GroupBox2D.Controls.Add(Me.Label8D)
        Me.GroupBox2D.Controls.Add(Me.TextBox4D)
        Me.GroupBox2D.Controls.Add(Me.Label7D)
        Me.GroupBox2D.Controls.Add(Me.Button7D)
        Me.GroupBox2D.Controls.Add(Me.ComboBox4D)
        Me.GroupBox2D.Controls.Add(Me.Label6D)
        Me.GroupBox2D.ForeColor = System.Drawing.Color.White
        Me.GroupBox2D.Location = New System.Drawing.Point(1, 155)
        Me.GroupBox2D.Name = "GroupBox2D"
        Me.GroupBox2D.Size = New System.Drawing.Size(524, 205)
        Me.GroupBox2D.TabIndex = 114
        Me.GroupBox2D.TabStop = False
        Me.GroupBox2D.Text = "Добавить к участку:"
        '
        'TextBox11D
        '
        Me.TextBox11D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox11D.BackColor = System.Drawing.Color.White
        Me.TextBox11D.ForeColor = System.Drawing.Color.Black
        Me.TextBox11D.Location = New System.Drawing.Point(424, 50)
        Me.TextBox11D.Name = "TextBox11D"
        Me.TextBox11D.Size = New System.Drawing.Size(60, 26)
        Me.TextBox11D.TabIndex = 147
        Me.TextBox11D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20D
        '
        Me.Label20D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20D.AutoSize = True
        Me.Label20D.ForeColor = System.Drawing.Color.White
        Me.Label20D.Location = New System.Drawing.Point(362, 54)
        Me.Label20D.Name = "Label20D"
        Me.Label20D.Size = New System.Drawing.Size(53, 19)
        Me.Label20D.TabIndex = 146
        Me.Label20D.Text = "N, шт.:"
        '
        'Button15D
        '
        Me.Button15D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button15D.BackgroundImage = CType(resources.GetObject("Button15D.BackgroundImage"), System.Drawing.Image)
        Me.Button15D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button15D.Location = New System.Drawing.Point(490, 50)
        Me.Button15D.Name = "Button15D"
        Me.Button15D.Size = New System.Drawing.Size(27, 27)
        Me.Button15D.TabIndex = 145
        Me.ToolTip1.SetToolTip(Me.Button15D, "Добавить трубу!")
        Me.Button15D.UseVisualStyleBackColor = True
        '
        'ComboBox9D
        '
        Me.ComboBox9D.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox9D.BackColor = System.Drawing.Color.White
        Me.ComboBox9D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox9D.FormattingEnabled = True
        Me.ComboBox9D.Location = New System.Drawing.Point(70, 50)
        Me.ComboBox9D.Name = "ComboBox9D"
        Me.ComboBox9D.Size = New System.Drawing.Size(287, 27)
        Me.ComboBox9D.TabIndex = 144
        '
        'Label21D
        '
        Me.Label21D.AutoSize = True
        Me.Label21D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label21D.ForeColor = System.Drawing.Color.White
        Me.Label21D.Location = New System.Drawing.Point(5, 52)
        Me.Label21D.Name = "Label21D"
        Me.Label21D.Size = New System.Drawing.Size(50, 19)
        Me.Label21D.TabIndex = 143
        Me.Label21D.Text = "Труба:"
        '
        'Label19D
        '
        Me.Label19D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19D.AutoSize = True
        Me.Label19D.ForeColor = System.Drawing.Color.White
        Me.Label19D.Location = New System.Drawing.Point(361, 175)
        Me.Label19D.Name = "Label19D"
        Me.Label19D.Size = New System.Drawing.Size(13, 19)
        Me.Label19D.TabIndex = 142
        Me.Label19D.Text = ";"
        '
        'Button14D
        '
        Me.Button14D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button14D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button14D.ForeColor = System.Drawing.Color.Black
        Me.Button14D.Image = CType(resources.GetObject("Button14D.Image"), System.Drawing.Image)
        Me.Button14D.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button14D.Location = New System.Drawing.Point(414, 169)
        Me.Button14D.Name = "Button14D"
        Me.Button14D.Size = New System.Drawing.Size(101, 30)
        Me.Button14D.TabIndex = 141
        Me.Button14D.Text = "Добавить"
        Me.Button14D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Button14D, "Добавить позицию из базы данных")
        Me.Button14D.UseVisualStyleBackColor = True
        '
        'ComboBox8D
        '
        Me.ComboBox8D.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox8D.BackColor = System.Drawing.Color.White
        Me.ComboBox8D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox8D.FormattingEnabled = True
        Me.ComboBox8D.Location = New System.Drawing.Point(70, 170)
        Me.ComboBox8D.Name = "ComboBox8D"
        Me.ComboBox8D.Size = New System.Drawing.Size(287, 27)
        Me.ComboBox8D.TabIndex = 140
        '
        'Label15D
        '
        Me.Label15D.AutoSize = True
        Me.Label15D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15D.ForeColor = System.Drawing.Color.White
        Me.Label15D.Location = New System.Drawing.Point(5, 173)
        Me.Label15D.Name = "Label15D"
        Me.Label15D.Size = New System.Drawing.Size(67, 19)
        Me.Label15D.TabIndex = 139
        Me.Label15D.Text = "Остаток:"
        '
        'TextBox7D
        '
        Me.TextBox7D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox7D.BackColor = System.Drawing.Color.White
        Me.TextBox7D.ForeColor = System.Drawing.Color.Black
        Me.TextBox7D.Location = New System.Drawing.Point(455, 140)
        Me.TextBox7D.Name = "TextBox7D"
        Me.TextBox7D.Size = New System.Drawing.Size(60, 26)
        Me.TextBox7D.TabIndex = 138
        Me.TextBox7D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14D
        '
        Me.Label14D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14D.AutoSize = True
        Me.Label14D.ForeColor = System.Drawing.Color.White
        Me.Label14D.Location = New System.Drawing.Point(361, 143)
        Me.Label14D.Name = "Label14D"
        Me.Label14D.Size = New System.Drawing.Size(82, 19)
        Me.Label14D.TabIndex = 136
        Me.Label14D.Text = "S 1-ой, м2:"
        '
        'Label13D
        '
        Me.Label13D.AutoSize = True
        Me.Label13D.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13D.ForeColor = System.Drawing.Color.White
        Me.Label13D.Location = New System.Drawing.Point(213, 145)
        Me.Label13D.Name = "Label13D"
        Me.Label13D.Size = New System.Drawing.Size(54, 17)
        Me.Label13D.TabIndex = 135
        Me.Label13D.Text = "h x s x l"
        Me.Label13D.Visible = False
        '
        'ComboBox7D
        '
        Me.ComboBox7D.BackColor = System.Drawing.Color.White
        Me.ComboBox7D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox7D.FormattingEnabled = True
        Me.ComboBox7D.Items.AddRange(New Object() {"№1", "№2", "№3"})
        Me.ComboBox7D.Location = New System.Drawing.Point(148, 140)
        Me.ComboBox7D.Name = "ComboBox7D"
        Me.ComboBox7D.Size = New System.Drawing.Size(60, 27)
        Me.ComboBox7D.TabIndex = 134
        '
        'Label12D
        '
        Me.Label12D.AutoSize = True
        Me.Label12D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12D.ForeColor = System.Drawing.Color.White
        Me.Label12D.Location = New System.Drawing.Point(7, 143)
        Me.Label12D.Name = "Label12D"
        Me.Label12D.Size = New System.Drawing.Size(135, 19)
        Me.Label12D.TabIndex = 133
        Me.Label12D.Text = "- вариант сечения:"
        '
        'TextBox6D
        '
        Me.TextBox6D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox6D.BackColor = System.Drawing.Color.White
        Me.TextBox6D.ForeColor = System.Drawing.Color.Black
        Me.TextBox6D.Location = New System.Drawing.Point(424, 110)
        Me.TextBox6D.Name = "TextBox6D"
        Me.TextBox6D.Size = New System.Drawing.Size(60, 26)
        Me.TextBox6D.TabIndex = 132
        Me.TextBox6D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11D
        '
        Me.Label11D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11D.AutoSize = True
        Me.Label11D.ForeColor = System.Drawing.Color.White
        Me.Label11D.Location = New System.Drawing.Point(362, 114)
        Me.Label11D.Name = "Label11D"
        Me.Label11D.Size = New System.Drawing.Size(53, 19)
        Me.Label11D.TabIndex = 131
        Me.Label11D.Text = "N, шт.:"
        '
        'Button9D
        '
        Me.Button9D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9D.BackgroundImage = CType(resources.GetObject("Button9D.BackgroundImage"), System.Drawing.Image)
        Me.Button9D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button9D.Location = New System.Drawing.Point(490, 110)
        Me.Button9D.Name = "Button9D"
        Me.Button9D.Size = New System.Drawing.Size(27, 27)
        Me.Button9D.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.Button9D, "Добавить плиту!")
        Me.Button9D.UseVisualStyleBackColor = True
        '
        'ComboBox6D
        '
        Me.ComboBox6D.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox6D.BackColor = System.Drawing.Color.White
        Me.ComboBox6D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox6D.FormattingEnabled = True
        Me.ComboBox6D.Location = New System.Drawing.Point(70, 110)
        Me.ComboBox6D.Name = "ComboBox6D"
        Me.ComboBox6D.Size = New System.Drawing.Size(287, 27)
        Me.ComboBox6D.Sorted = True
        Me.ComboBox6D.TabIndex = 129
        '
        'Label10D
        '
        Me.Label10D.AutoSize = True
        Me.Label10D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10D.ForeColor = System.Drawing.Color.White
        Me.Label10D.Location = New System.Drawing.Point(5, 113)
        Me.Label10D.Name = "Label10D"
        Me.Label10D.Size = New System.Drawing.Size(54, 19)
        Me.Label10D.TabIndex = 128
        Me.Label10D.Text = "Плита:"
        '
        'TextBox5D
        '
        Me.TextBox5D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox5D.BackColor = System.Drawing.Color.White
        Me.TextBox5D.ForeColor = System.Drawing.Color.Black
        Me.TextBox5D.Location = New System.Drawing.Point(424, 80)
        Me.TextBox5D.Name = "TextBox5D"
        Me.TextBox5D.Size = New System.Drawing.Size(60, 26)
        Me.TextBox5D.TabIndex = 127
        Me.TextBox5D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button8D
        '
        Me.Button8D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8D.BackgroundImage = CType(resources.GetObject("Button8D.BackgroundImage"), System.Drawing.Image)
        Me.Button8D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button8D.Location = New System.Drawing.Point(490, 80)
        Me.Button8D.Name = "Button8D"
        Me.Button8D.Size = New System.Drawing.Size(27, 27)
        Me.Button8D.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.Button8D, "Добавить слой!")
        Me.Button8D.UseVisualStyleBackColor = True
        '
        'Label9D
        '
        Me.Label9D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9D.AutoSize = True
        Me.Label9D.ForeColor = System.Drawing.Color.White
        Me.Label9D.Location = New System.Drawing.Point(362, 83)
        Me.Label9D.Name = "Label9D"
        Me.Label9D.Size = New System.Drawing.Size(47, 19)
        Me.Label9D.TabIndex = 125
        Me.Label9D.Text = "S, м2:"
        '
        'ComboBox5D
        '
        Me.ComboBox5D.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox5D.BackColor = System.Drawing.Color.White
        Me.ComboBox5D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5D.FormattingEnabled = True
        Me.ComboBox5D.Location = New System.Drawing.Point(70, 80)
        Me.ComboBox5D.Name = "ComboBox5D"
        Me.ComboBox5D.Size = New System.Drawing.Size(287, 27)
        Me.ComboBox5D.Sorted = True
        Me.ComboBox5D.TabIndex = 124
        '
        'Label8D
        '
        Me.Label8D.AutoSize = True
        Me.Label8D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8D.ForeColor = System.Drawing.Color.White
        Me.Label8D.Location = New System.Drawing.Point(5, 83)
        Me.Label8D.Name = "Label8D"
        Me.Label8D.Size = New System.Drawing.Size(48, 19)
        Me.Label8D.TabIndex = 123
        Me.Label8D.Text = "Слой:"
        '
        'TextBox4D
        '
        Me.TextBox4D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox4D.BackColor = System.Drawing.Color.White
        Me.TextBox4D.ForeColor = System.Drawing.Color.Black
        Me.TextBox4D.Location = New System.Drawing.Point(424, 20)
        Me.TextBox4D.Name = "TextBox4D"
        Me.TextBox4D.Size = New System.Drawing.Size(60, 26)
        Me.TextBox4D.TabIndex = 122
        Me.TextBox4D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7D
        '
        Me.Label7D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7D.AutoSize = True
        Me.Label7D.ForeColor = System.Drawing.Color.White
        Me.Label7D.Location = New System.Drawing.Point(362, 24)
        Me.Label7D.Name = "Label7D"
        Me.Label7D.Size = New System.Drawing.Size(53, 19)
        Me.Label7D.TabIndex = 121
        Me.Label7D.Text = "N, шт.:"
        '
        'Button7D
        '
        Me.Button7D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7D.BackgroundImage = CType(resources.GetObject("Button7D.BackgroundImage"), System.Drawing.Image)
        Me.Button7D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7D.Location = New System.Drawing.Point(490, 20)
        Me.Button7D.Name = "Button7D"
        Me.Button7D.Size = New System.Drawing.Size(27, 27)
        Me.Button7D.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button7D, "Добавить провод/кабель!")
        Me.Button7D.UseVisualStyleBackColor = True
        '
        'ComboBox4D
        '
        Me.ComboBox4D.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox4D.BackColor = System.Drawing.Color.White
        Me.ComboBox4D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox4D.FormattingEnabled = True
        Me.ComboBox4D.Location = New System.Drawing.Point(70, 20)
        Me.ComboBox4D.Name = "ComboBox4D"
        Me.ComboBox4D.Size = New System.Drawing.Size(287, 27)
        Me.ComboBox4D.TabIndex = 119
        '
        'Label6D
        '
        Me.Label6D.AutoSize = True
        Me.Label6D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6D.ForeColor = System.Drawing.Color.White
        Me.Label6D.Location = New System.Drawing.Point(5, 22)
        Me.Label6D.Name = "Label6D"
        Me.Label6D.Size = New System.Drawing.Size(60, 19)
        Me.Label6D.TabIndex = 118
        Me.Label6D.Text = "Кабель:"
        '
        'ComboBox1D
        '
        Me.ComboBox1D.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1D.BackColor = System.Drawing.Color.White
        Me.ComboBox1D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1D.FormattingEnabled = True
        Me.ComboBox1D.Location = New System.Drawing.Point(151, 0)
        Me.ComboBox1D.Name = "ComboBox1D"
        Me.ComboBox1D.Size = New System.Drawing.Size(234, 27)
        Me.ComboBox1D.Sorted = True
        Me.ComboBox1D.TabIndex = 1
        '
        'GroupBox1D
        '
        Me.GroupBox1D.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1D.Controls.Add(Me.Label5D)
        Me.GroupBox1D.Controls.Add(Me.Label4D)
        Me.GroupBox1D.Controls.Add(Me.TextBox3D)
        Me.GroupBox1D.Controls.Add(Me.TextBox2D)
        Me.GroupBox1D.Controls.Add(Me.TextBox1D)
        Me.GroupBox1D.Controls.Add(Me.Label3D)
        Me.GroupBox1D.Controls.Add(Me.ComboBox3D)
        Me.GroupBox1D.Controls.Add(Me.Label2D)
        Me.GroupBox1D.Controls.Add(Me.Button6D)
        Me.GroupBox1D.Controls.Add(Me.Button5D)
        Me.GroupBox1D.Controls.Add(Me.ComboBox2D)
        Me.GroupBox1D.ForeColor = System.Drawing.Color.White
        Me.GroupBox1D.Location = New System.Drawing.Point(1, 33)
        Me.GroupBox1D.Name = "GroupBox1D"
        Me.GroupBox1D.Size = New System.Drawing.Size(524, 120)
        Me.GroupBox1D.TabIndex = 113
        Me.GroupBox1D.TabStop = False
        Me.GroupBox1D.Text = "Участок траншеи:"
        '
        'Label5D
        '
        Me.Label5D.AutoSize = True
        Me.Label5D.ForeColor = System.Drawing.Color.White
        Me.Label5D.Location = New System.Drawing.Point(304, 86)
        Me.Label5D.Name = "Label5D"
        Me.Label5D.Size = New System.Drawing.Size(114, 19)
        Me.Label5D.TabIndex = 122
        Me.Label5D.Text = "Ширина №2, м:"
        Me.Label5D.Visible = False
        '
        'Label4D
        '
        Me.Label4D.AutoSize = True
        Me.Label4D.ForeColor = System.Drawing.Color.White
        Me.Label4D.Location = New System.Drawing.Point(304, 54)
        Me.Label4D.Name = "Label4D"
        Me.Label4D.Size = New System.Drawing.Size(87, 19)
        Me.Label4D.TabIndex = 121
        Me.Label4D.Text = "Ширина, м:"
        '
        'TextBox3D
        '
        Me.TextBox3D.BackColor = System.Drawing.Color.Green
        Me.TextBox3D.Enabled = False
        Me.TextBox3D.ForeColor = System.Drawing.Color.Black
        Me.TextBox3D.Location = New System.Drawing.Point(425, 83)
        Me.TextBox3D.Name = "TextBox3D"
        Me.TextBox3D.Size = New System.Drawing.Size(90, 26)
        Me.TextBox3D.TabIndex = 120
        Me.TextBox3D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox2D
        '
        Me.TextBox2D.BackColor = System.Drawing.Color.White
        Me.TextBox2D.ForeColor = System.Drawing.Color.Black
        Me.TextBox2D.Location = New System.Drawing.Point(425, 51)
        Me.TextBox2D.Name = "TextBox2D"
        Me.TextBox2D.Size = New System.Drawing.Size(90, 26)
        Me.TextBox2D.TabIndex = 119
        Me.TextBox2D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox1D
        '
        Me.TextBox1D.BackColor = System.Drawing.Color.White
        Me.TextBox1D.ForeColor = System.Drawing.Color.Black
        Me.TextBox1D.Location = New System.Drawing.Point(425, 19)
        Me.TextBox1D.Name = "TextBox1D"
        Me.TextBox1D.Size = New System.Drawing.Size(90, 26)
        Me.TextBox1D.TabIndex = 118
        Me.TextBox1D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3D
        '
        Me.Label3D.AutoSize = True
        Me.Label3D.ForeColor = System.Drawing.Color.White
        Me.Label3D.Location = New System.Drawing.Point(304, 22)
        Me.Label3D.Name = "Label3D"
        Me.Label3D.Size = New System.Drawing.Size(80, 19)
        Me.Label3D.TabIndex = 117
        Me.Label3D.Text = "Высота, м:"
        '
        'ComboBox3D
        '
        Me.ComboBox3D.BackColor = System.Drawing.Color.White
        Me.ComboBox3D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox3D.FormattingEnabled = True
        Me.ComboBox3D.Items.AddRange(New Object() {"Прямоугольник", "Трапеция"})
        Me.ComboBox3D.Location = New System.Drawing.Point(6, 72)
        Me.ComboBox3D.Name = "ComboBox3D"
        Me.ComboBox3D.Size = New System.Drawing.Size(256, 27)
        Me.ComboBox3D.TabIndex = 116
        '
        'Label2D
        '
        Me.Label2D.AutoSize = True
        Me.Label2D.ForeColor = System.Drawing.Color.White
        Me.Label2D.Location = New System.Drawing.Point(6, 50)
        Me.Label2D.Name = "Label2D"
        Me.Label2D.Size = New System.Drawing.Size(93, 19)
        Me.Label2D.TabIndex = 115
        Me.Label2D.Text = "Вид участка:"
        '
        'Button6D
        '
        Me.Button6D.BackgroundImage = CType(resources.GetObject("Button6D.BackgroundImage"), System.Drawing.Image)
        Me.Button6D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button6D.Location = New System.Drawing.Point(235, 20)
        Me.Button6D.Name = "Button6D"
        Me.Button6D.Size = New System.Drawing.Size(27, 27)
        Me.Button6D.TabIndex = 114
        Me.ToolTip1.SetToolTip(Me.Button6D, "Удалить участок!")
        Me.Button6D.UseVisualStyleBackColor = True
        '
        'Button5D
        '
        Me.Button5D.BackgroundImage = CType(resources.GetObject("Button5D.BackgroundImage"), System.Drawing.Image)
        Me.Button5D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button5D.Location = New System.Drawing.Point(207, 20)
        Me.Button5D.Name = "Button5D"
        Me.Button5D.Size = New System.Drawing.Size(27, 27)
        Me.Button5D.TabIndex = 113
        Me.ToolTip1.SetToolTip(Me.Button5D, "Добавить участок!")
        Me.Button5D.UseVisualStyleBackColor = True
        '
        'ComboBox2D
        '
        Me.ComboBox2D.BackColor = System.Drawing.Color.White
        Me.ComboBox2D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2D.FormattingEnabled = True
        Me.ComboBox2D.Location = New System.Drawing.Point(5, 20)
        Me.ComboBox2D.Name = "ComboBox2D"
        Me.ComboBox2D.Size = New System.Drawing.Size(200, 27)
        Me.ComboBox2D.TabIndex = 2
        '
        'Button1D
        '
        Me.Button1D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1D.BackgroundImage = CType(resources.GetObject("Button1D.BackgroundImage"), System.Drawing.Image)
        Me.Button1D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1D.Location = New System.Drawing.Point(387, 0)
        Me.Button1D.Name = "Button1D"
        Me.Button1D.Size = New System.Drawing.Size(27, 27)
        Me.Button1D.TabIndex = 112
        Me.ToolTip1.SetToolTip(Me.Button1D, "Добавить траншею!")
        Me.Button1D.UseVisualStyleBackColor = True
        '
        'Button4D
        '
        Me.Button4D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4D.BackgroundImage = CType(resources.GetObject("Button4D.BackgroundImage"), System.Drawing.Image)
        Me.Button4D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4D.Location = New System.Drawing.Point(471, 0)
        Me.Button4D.Name = "Button4D"
        Me.Button4D.Size = New System.Drawing.Size(27, 27)
        Me.Button4D.TabIndex = 111
        Me.ToolTip1.SetToolTip(Me.Button4D, "Удалить траншею!")
        Me.Button4D.UseVisualStyleBackColor = True
        '
        'Button3D
        '
        Me.Button3D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3D.BackgroundImage = CType(resources.GetObject("Button3D.BackgroundImage"), System.Drawing.Image)
        Me.Button3D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3D.Location = New System.Drawing.Point(443, 0)
        Me.Button3D.Name = "Button3D"
        Me.Button3D.Size = New System.Drawing.Size(27, 27)
        Me.Button3D.TabIndex = 110
        Me.ToolTip1.SetToolTip(Me.Button3D, "Сохранить траншею как!")
        Me.Button3D.UseVisualStyleBackColor = True
        '
        'Button2D
        '
        Me.Button2D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2D.BackgroundImage = CType(resources.GetObject("Button2D.BackgroundImage"), System.Drawing.Image)
        Me.Button2D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2D.Location = New System.Drawing.Point(415, 0)
        Me.Button2D.Name = "Button2D"
        Me.Button2D.Size = New System.Drawing.Size(27, 27)
        Me.Button2D.TabIndex = 109
        Me.ToolTip1.SetToolTip(Me.Button2D, "Сохранить изменения в траншее!")
        Me.Button2D.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(3, 3)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(150, 19)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Название траншеи:"
        '
        'SplitContainer2D
        '
        Me.SplitContainer2D.BackColor = System.Drawing.Color.White
        Me.SplitContainer2D.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2D.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2D.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2D.Name = "SplitContainer2D"
        Me.SplitContainer2D.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2D.Panel1
        '
        Me.SplitContainer2D.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer2D.Panel1.Controls.Add(Me.SplitContainer3D)
        Me.SplitContainer2D.Panel1MinSize = 300
        '
        'SplitContainer2D.Panel2
        '
        Me.SplitContainer2D.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer2D.Panel2.Controls.Add(Me.DataGridView2D)
        Me.SplitContainer2D.Panel2MinSize = 150
        Me.SplitContainer2D.Size = New System.Drawing.Size(531, 637)
        Me.SplitContainer2D.SplitterDistance = 364
        Me.SplitContainer2D.SplitterWidth = 3
        Me.SplitContainer2D.TabIndex = 0
        '
        'SplitContainer3D
        '
        Me.SplitContainer3D.BackColor = System.Drawing.Color.White
        Me.SplitContainer3D.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer3D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3D.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer3D.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3D.Name = "SplitContainer3D"
        '
        'SplitContainer3D.Panel1
        '
        Me.SplitContainer3D.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer3D.Panel1.Controls.Add(Me.Button17)
        Me.SplitContainer3D.Panel1.Controls.Add(Me.Button12D)
        Me.SplitContainer3D.Panel1.Controls.Add(Me.Button11D)
        Me.SplitContainer3D.Panel1.Controls.Add(Me.Button10D)
        Me.SplitContainer3D.Panel1.Controls.Add(Me.PictureBox1D)
        Me.SplitContainer3D.Panel1MinSize = 150
        '
        'SplitContainer3D.Panel2
        '
        Me.SplitContainer3D.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer3D.Panel2.Controls.Add(Me.GroupBox7)
        Me.SplitContainer3D.Panel2MinSize = 260
        Me.SplitContainer3D.Size = New System.Drawing.Size(531, 364)
        Me.SplitContainer3D.SplitterDistance = 267
        Me.SplitContainer3D.SplitterWidth = 3
        Me.SplitContainer3D.TabIndex = 1
        '
        'Button17
        '
        Me.Button17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button17.BackColor = System.Drawing.Color.White
        Me.Button17.BackgroundImage = CType(resources.GetObject("Button17.BackgroundImage"), System.Drawing.Image)
        Me.Button17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button17.Location = New System.Drawing.Point(234, 3)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(27, 27)
        Me.Button17.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.Button17, "Открыть чертеж dwg!")
        Me.Button17.UseVisualStyleBackColor = False
        Me.Button17.Visible = False
        '
        'Button12D
        '
        Me.Button12D.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button12D.BackColor = System.Drawing.Color.White
        Me.Button12D.BackgroundImage = CType(resources.GetObject("Button12D.BackgroundImage"), System.Drawing.Image)
        Me.Button12D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12D.Location = New System.Drawing.Point(234, 330)
        Me.Button12D.Name = "Button12D"
        Me.Button12D.Size = New System.Drawing.Size(27, 27)
        Me.Button12D.TabIndex = 115
        Me.Button12D.UseVisualStyleBackColor = False
        '
        'Button11D
        '
        Me.Button11D.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button11D.BackColor = System.Drawing.Color.White
        Me.Button11D.BackgroundImage = CType(resources.GetObject("Button11D.BackgroundImage"), System.Drawing.Image)
        Me.Button11D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11D.Location = New System.Drawing.Point(168, 330)
        Me.Button11D.Name = "Button11D"
        Me.Button11D.Size = New System.Drawing.Size(27, 27)
        Me.Button11D.TabIndex = 114
        Me.ToolTip1.SetToolTip(Me.Button11D, "Добавить/обновить изображение траншеи!")
        Me.Button11D.UseVisualStyleBackColor = False
        '
        'Button10D
        '
        Me.Button10D.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10D.BackColor = System.Drawing.Color.White
        Me.Button10D.BackgroundImage = CType(resources.GetObject("Button10D.BackgroundImage"), System.Drawing.Image)
        Me.Button10D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10D.Location = New System.Drawing.Point(201, 330)
        Me.Button10D.Name = "Button10D"
        Me.Button10D.Size = New System.Drawing.Size(27, 27)
        Me.Button10D.TabIndex = 113
        Me.ToolTip1.SetToolTip(Me.Button10D, "Удалить изображение траншеи!")
        Me.Button10D.UseVisualStyleBackColor = False
        '
        'PictureBox1D
        '
        Me.PictureBox1D.BackColor = System.Drawing.Color.White
        Me.PictureBox1D.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1D.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1D.Name = "PictureBox1D"
        Me.PictureBox1D.Size = New System.Drawing.Size(263, 360)
        Me.PictureBox1D.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1D.TabIndex = 15
        Me.PictureBox1D.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Green
        Me.GroupBox7.Controls.Add(Me.TextBox26D)
        Me.GroupBox7.Controls.Add(Me.Label22)
        Me.GroupBox7.Controls.Add(Me.TextBox25D)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.TextBox24D)
        Me.GroupBox7.Controls.Add(Me.Label39)
        Me.GroupBox7.Controls.Add(Me.TextBox22D)
        Me.GroupBox7.Controls.Add(Me.Label40)
        Me.GroupBox7.Controls.Add(Me.TextBox21D)
        Me.GroupBox7.Controls.Add(Me.Label41)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox7.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.White
        Me.GroupBox7.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(257, 360)
        Me.GroupBox7.TabIndex = 119
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Параметры для построения трубы:"
        '
        'TextBox26D
        '
        Me.TextBox26D.BackColor = System.Drawing.Color.White
        Me.TextBox26D.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox26D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox26D.ForeColor = System.Drawing.Color.Black
        Me.TextBox26D.Location = New System.Drawing.Point(3, 217)
        Me.TextBox26D.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox26D.Name = "TextBox26D"
        Me.TextBox26D.Size = New System.Drawing.Size(150, 26)
        Me.TextBox26D.TabIndex = 134
        Me.TextBox26D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(3, 198)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(122, 19)
        Me.Label22.TabIndex = 133
        Me.Label22.Text = "Длина плиты, м:"
        '
        'TextBox25D
        '
        Me.TextBox25D.BackColor = System.Drawing.Color.White
        Me.TextBox25D.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox25D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox25D.ForeColor = System.Drawing.Color.Black
        Me.TextBox25D.Location = New System.Drawing.Point(3, 172)
        Me.TextBox25D.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox25D.Name = "TextBox25D"
        Me.TextBox25D.Size = New System.Drawing.Size(150, 26)
        Me.TextBox25D.TabIndex = 132
        Me.TextBox25D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label20.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(3, 153)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(128, 19)
        Me.Label20.TabIndex = 131
        Me.Label20.Text = "Высота плиты, м:"
        '
        'TextBox24D
        '
        Me.TextBox24D.BackColor = System.Drawing.Color.White
        Me.TextBox24D.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox24D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox24D.ForeColor = System.Drawing.Color.Black
        Me.TextBox24D.Location = New System.Drawing.Point(3, 127)
        Me.TextBox24D.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox24D.Name = "TextBox24D"
        Me.TextBox24D.Size = New System.Drawing.Size(150, 26)
        Me.TextBox24D.TabIndex = 130
        Me.TextBox24D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label39.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(3, 108)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(187, 19)
        Me.Label39.TabIndex = 129
        Me.Label39.Text = "Высота трубного блока, м:"
        '
        'TextBox22D
        '
        Me.TextBox22D.BackColor = System.Drawing.Color.White
        Me.TextBox22D.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox22D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox22D.ForeColor = System.Drawing.Color.Black
        Me.TextBox22D.Location = New System.Drawing.Point(3, 82)
        Me.TextBox22D.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox22D.Name = "TextBox22D"
        Me.TextBox22D.Size = New System.Drawing.Size(150, 26)
        Me.TextBox22D.TabIndex = 126
        Me.TextBox22D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label40.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.White
        Me.Label40.Location = New System.Drawing.Point(3, 63)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(133, 19)
        Me.Label40.TabIndex = 125
        Me.Label40.Text = "Выступ трубы, мм"
        '
        'TextBox21D
        '
        Me.TextBox21D.BackColor = System.Drawing.Color.White
        Me.TextBox21D.ContextMenuStrip = Me.ContextMenuStrip5
        Me.TextBox21D.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox21D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox21D.ForeColor = System.Drawing.Color.Black
        Me.TextBox21D.Location = New System.Drawing.Point(3, 37)
        Me.TextBox21D.Name = "TextBox21D"
        Me.TextBox21D.Size = New System.Drawing.Size(251, 26)
        Me.TextBox21D.TabIndex = 124
        Me.TextBox21D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStrip5
        '
        Me.ContextMenuStrip5.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ContextMenuStrip5.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip5.Size = New System.Drawing.Size(138, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(137, 22)
        Me.ToolStripMenuItem1.Text = "Добавить - "
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label41.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.White
        Me.Label41.Location = New System.Drawing.Point(3, 18)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(220, 19)
        Me.Label41.TabIndex = 123
        Me.Label41.Text = "Наименование трубного блока:"
        '
        'DataGridView2D
        '
        Me.DataGridView2D.AllowUserToAddRows = False
        Me.DataGridView2D.AllowUserToDeleteRows = False
        Me.DataGridView2D.AllowUserToResizeRows = False
        DataGridViewCellStyle103.BackColor = System.Drawing.Color.White
        Me.DataGridView2D.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle103
        Me.DataGridView2D.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2D.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2D.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle104.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle104.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle104.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle104.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle104.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle104.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle104.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2D.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle104
        Me.DataGridView2D.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2D.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39, Me.DataGridViewCheckBoxColumn3, Me.DataGridViewTextBoxColumn40, Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn42, Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn44, Me.DataGridViewCheckBoxColumn4, Me.DataGridViewImageColumn6, Me.DataGridViewTextBoxColumn45, Me.DataGridViewTextBoxColumn46, Me.Column12, Me.DataGridViewImageColumn7})
        DataGridViewCellStyle105.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle105.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle105.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle105.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle105.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle105.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle105.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2D.DefaultCellStyle = DataGridViewCellStyle105
        Me.DataGridView2D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2D.EnableHeadersVisualStyles = False
        Me.DataGridView2D.GridColor = System.Drawing.Color.Black
        Me.DataGridView2D.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2D.Name = "DataGridView2D"
        Me.DataGridView2D.RowHeadersVisible = False
        Me.DataGridView2D.RowHeadersWidth = 10
        DataGridViewCellStyle106.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle106.BackColor = System.Drawing.Color.White
        Me.DataGridView2D.RowsDefaultCellStyle = DataGridViewCellStyle106
        Me.DataGridView2D.Size = New System.Drawing.Size(527, 266)
        Me.DataGridView2D.TabIndex = 116
        '
        'DataGridViewTextBoxColumn38
        '
        DataGridViewCellStyle107.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn38.DefaultCellStyle = DataGridViewCellStyle107
        Me.DataGridViewTextBoxColumn38.Frozen = True
        Me.DataGridViewTextBoxColumn38.HeaderText = "№"
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.ReadOnly = True
        Me.DataGridViewTextBoxColumn38.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn38.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn38.Width = 40
        '
        'DataGridViewTextBoxColumn39
        '
        DataGridViewCellStyle108.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle108.NullValue = Nothing
        Me.DataGridViewTextBoxColumn39.DefaultCellStyle = DataGridViewCellStyle108
        Me.DataGridViewTextBoxColumn39.Frozen = True
        Me.DataGridViewTextBoxColumn39.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        Me.DataGridViewTextBoxColumn39.ReadOnly = True
        Me.DataGridViewTextBoxColumn39.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn39.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn39.Width = 200
        '
        'DataGridViewCheckBoxColumn3
        '
        Me.DataGridViewCheckBoxColumn3.HeaderText = ""
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn3.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn3.Width = 30
        '
        'DataGridViewTextBoxColumn40
        '
        DataGridViewCellStyle109.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn40.DefaultCellStyle = DataGridViewCellStyle109
        Me.DataGridViewTextBoxColumn40.HeaderText = "Sрасч, м2"
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        Me.DataGridViewTextBoxColumn40.ReadOnly = True
        Me.DataGridViewTextBoxColumn40.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn40.ToolTipText = "Расчетная площадь"
        Me.DataGridViewTextBoxColumn40.Width = 80
        '
        'DataGridViewTextBoxColumn41
        '
        DataGridViewCellStyle110.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn41.DefaultCellStyle = DataGridViewCellStyle110
        Me.DataGridViewTextBoxColumn41.HeaderText = "N, шт."
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        Me.DataGridViewTextBoxColumn41.ReadOnly = True
        Me.DataGridViewTextBoxColumn41.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn41.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn41.Width = 60
        '
        'DataGridViewTextBoxColumn42
        '
        DataGridViewCellStyle111.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn42.DefaultCellStyle = DataGridViewCellStyle111
        Me.DataGridViewTextBoxColumn42.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        Me.DataGridViewTextBoxColumn42.ReadOnly = True
        Me.DataGridViewTextBoxColumn42.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn42.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn42.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn42.Width = 80
        '
        'DataGridViewTextBoxColumn43
        '
        DataGridViewCellStyle112.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn43.DefaultCellStyle = DataGridViewCellStyle112
        Me.DataGridViewTextBoxColumn43.HeaderText = "Через, м"
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        Me.DataGridViewTextBoxColumn43.ReadOnly = True
        Me.DataGridViewTextBoxColumn43.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn43.ToolTipText = "Количество через определенный участок"
        Me.DataGridViewTextBoxColumn43.Width = 70
        '
        'DataGridViewTextBoxColumn44
        '
        DataGridViewCellStyle113.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn44.DefaultCellStyle = DataGridViewCellStyle113
        Me.DataGridViewTextBoxColumn44.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        Me.DataGridViewTextBoxColumn44.ReadOnly = True
        Me.DataGridViewTextBoxColumn44.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn44.ToolTipText = "Наименование для объема работ"
        Me.DataGridViewTextBoxColumn44.Width = 200
        '
        'DataGridViewCheckBoxColumn4
        '
        Me.DataGridViewCheckBoxColumn4.HeaderText = ""
        Me.DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        Me.DataGridViewCheckBoxColumn4.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn4.Width = 30
        '
        'DataGridViewImageColumn6
        '
        DataGridViewCellStyle114.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle114.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle114.NullValue = Nothing
        Me.DataGridViewImageColumn6.DefaultCellStyle = DataGridViewCellStyle114
        Me.DataGridViewImageColumn6.HeaderText = ""
        Me.DataGridViewImageColumn6.Image = CType(resources.GetObject("DataGridViewImageColumn6.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn6.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn6.Name = "DataGridViewImageColumn6"
        Me.DataGridViewImageColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn6.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn6.Visible = False
        Me.DataGridViewImageColumn6.Width = 40
        '
        'DataGridViewTextBoxColumn45
        '
        Me.DataGridViewTextBoxColumn45.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        Me.DataGridViewTextBoxColumn45.Visible = False
        '
        'DataGridViewTextBoxColumn46
        '
        Me.DataGridViewTextBoxColumn46.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        Me.DataGridViewTextBoxColumn46.Visible = False
        '
        'Column12
        '
        DataGridViewCellStyle115.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle115.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle115.ForeColor = System.Drawing.Color.Black
        Me.Column12.DefaultCellStyle = DataGridViewCellStyle115
        Me.Column12.HeaderText = "Раздел"
        Me.Column12.Name = "Column12"
        Me.Column12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column12.ToolTipText = "Раздел спецификации"
        '
        'DataGridViewImageColumn7
        '
        Me.DataGridViewImageColumn7.HeaderText = ""
        Me.DataGridViewImageColumn7.Image = CType(resources.GetObject("DataGridViewImageColumn7.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn7.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn7.Name = "DataGridViewImageColumn7"
        Me.DataGridViewImageColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn7.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn7.Width = 30
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.Green
        Me.TabPage6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage6.Controls.Add(Me.SplitContainer4)
        Me.TabPage6.Location = New System.Drawing.Point(4, 31)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1076, 647)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Муфты"
        '
        'SplitContainer4
        '
        Me.SplitContainer4.BackColor = System.Drawing.Color.White
        Me.SplitContainer4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer4.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
    End Sub

End Class
