Partial Class Кабель_основная
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Кабель_основная))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(40, 22)
        Me.TextBox25.TabIndex = 85
        Me.TextBox25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label27.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 18)
        Me.Label27.Name = "Label27"
        Me.Label27.Padding = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.Label27.Size = New System.Drawing.Size(50, 25)
        Me.Label27.TabIndex = 70
        Me.Label27.Text = "Длина:"
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox14.ForeColor = System.Drawing.Color.Black
        Me.CheckBox14.Location = New System.Drawing.Point(0, 446)
        Me.CheckBox14.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Padding = New System.Windows.Forms.Padding(5)
        Me.CheckBox14.Size = New System.Drawing.Size(216, 29)
        Me.CheckBox14.TabIndex = 87
        Me.CheckBox14.Text = "Наличие колодца транспозиции;"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox7.Controls.Add(Me.TextBox23)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.TextBox22)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(0, 394)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(254, 52)
        Me.GroupBox7.TabIndex = 86
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Выноска муфты:"
        '
        'TextBox23
        '
        Me.TextBox23.BackColor = System.Drawing.Color.White
        Me.TextBox23.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox23.ForeColor = System.Drawing.Color.Black
        Me.TextBox23.Location = New System.Drawing.Point(159, 21)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(50, 22)
        Me.TextBox23.TabIndex = 87
        Me.TextBox23.Text = "1"
        Me.TextBox23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.Location = New System.Drawing.Point(130, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Padding = New System.Windows.Forms.Padding(1, 5, 0, 5)
        Me.Label17.Size = New System.Drawing.Size(23, 25)
        Me.Label17.TabIndex = 86
        Me.Label17.Text = "№:"
        '
        'TextBox22
        '
        Me.TextBox22.BackColor = System.Drawing.Color.White
        Me.TextBox22.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox22.ForeColor = System.Drawing.Color.Black
        Me.TextBox22.Location = New System.Drawing.Point(74, 21)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(50, 22)
        Me.TextBox22.TabIndex = 85
        Me.TextBox22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label16.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Padding = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.Label16.Size = New System.Drawing.Size(65, 25)
        Me.Label16.TabIndex = 70
        Me.Label16.Text = "Префикс:"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.AllowItemReorder = True
        Me.ToolStrip3.AllowMerge = False
        Me.ToolStrip3.AutoSize = False
        Me.ToolStrip3.BackColor = System.Drawing.Color.Green
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip3.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripSeparator2, Me.ToolStripButton9, Me.ToolStripButton14, Me.ToolStripSeparator3})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 544)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip3.Size = New System.Drawing.Size(254, 30)
        Me.ToolStrip3.TabIndex = 85
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton2.Text = "Построить муфту КЛ"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton3.Text = "Продолжить построение КЛ муфтой"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.AutoSize = False
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(20, 20)
        Me.ToolStripButton9.Text = "Сопряжение линии с радиусом"
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.AutoSize = False
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(20, 20)
        Me.ToolStripButton14.Text = "Сопряжение линии без радиуса"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 30)
        '
        'TextBox3M
        '
        Me.TextBox3M.BackColor = System.Drawing.Color.White
        Me.TextBox3M.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox3M.ForeColor = System.Drawing.Color.Black
        Me.TextBox3M.Location = New System.Drawing.Point(162, 74)
        Me.TextBox3M.Name = "TextBox3M"
        Me.TextBox3M.Size = New System.Drawing.Size(50, 22)
        Me.TextBox3M.TabIndex = 84
        Me.TextBox3M.Text = "1"
        Me.TextBox3M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label24.Location = New System.Drawing.Point(137, 77)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(19, 15)
        Me.Label24.TabIndex = 83
        Me.Label24.Text = "№"
        '
        'TextBox2M
        '
        Me.TextBox2M.BackColor = System.Drawing.Color.White
        Me.TextBox2M.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox2M.ForeColor = System.Drawing.Color.Black
        Me.TextBox2M.Location = New System.Drawing.Point(81, 74)
        Me.TextBox2M.Name = "TextBox2M"
        Me.TextBox2M.Size = New System.Drawing.Size(50, 22)
        Me.TextBox2M.TabIndex = 82
        Me.TextBox2M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox5.Controls.Add(Me.Button26)
        Me.GroupBox5.Controls.Add(Me.ComboBox8)
        Me.GroupBox5.Controls.Add(Me.DataGridView3)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox5.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(0, 231)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(254, 116)
        Me.GroupBox5.TabIndex = 74
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Вариант трассы:"
        '
        'Button26
        '
        Me.Button26.BackColor = System.Drawing.Color.White
        Me.Button26.BackgroundImage = CType(resources.GetObject("Button26.BackgroundImage"), System.Drawing.Image)
        Me.Button26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button26.Location = New System.Drawing.Point(227, 17)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(25, 25)
        Me.Button26.TabIndex = 66
        Me.Button26.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button26, "Спецификация выбранного варианта")
        Me.Button26.UseVisualStyleBackColor = False
        '
        'ComboBox8
        '
        Me.ComboBox8.BackColor = System.Drawing.Color.White
        Me.ComboBox8.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.DropDownWidth = 260
        Me.ComboBox8.ForeColor = System.Drawing.Color.Black
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(3, 18)
        Me.ComboBox8.MaximumSize = New System.Drawing.Size(220, 0)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox8.Size = New System.Drawing.Size(220, 23)
        Me.ComboBox8.TabIndex = 64
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.AllowUserToResizeRows = False
        Me.DataGridView3.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView3.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView3.ColumnHeadersHeight = 25
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView3.ColumnHeadersVisible = False
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn8, Me.DataGridViewImageColumn3})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView3.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DataGridView3.EnableHeadersVisualStyles = False
        Me.DataGridView3.GridColor = System.Drawing.Color.Black
        Me.DataGridView3.Location = New System.Drawing.Point(3, 42)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.RowHeadersWidth = DISTANCE
        Me.DataGridView3.Size = New System.Drawing.Size(248, 71)
        Me.DataGridView3.TabIndex = 33
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.HeaderText = ""
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCheckBoxColumn2.ToolTipText = "Выбор линии/цепи"
        Me.DataGridViewCheckBoxColumn2.Visible = False
        Me.DataGridViewCheckBoxColumn2.Width = 25
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn3.HeaderText = "Наименование линий/цепей"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn8.HeaderText = "L, м"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Установленная длина линии/цепи, м"
        Me.DataGridViewTextBoxColumn8.Visible = False
        Me.DataGridViewTextBoxColumn8.Width = 50
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.HeaderText = "info"
        Me.DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn3.Visible = False
        Me.DataGridViewImageColumn3.Width = 30
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox6.Controls.Add(Me.Button3M)
        Me.GroupBox6.Controls.Add(Me.Button2M)
        Me.GroupBox6.Controls.Add(Me.Button1M)
        Me.GroupBox6.Controls.Add(Me.TextBox8M)
        Me.GroupBox6.Controls.Add(Me.TextBox7M)
        Me.GroupBox6.Controls.Add(Me.TextBox6M)
        Me.GroupBox6.Controls.Add(Me.CheckBox6M)
        Me.GroupBox6.Controls.Add(Me.TextBox5M)
        Me.GroupBox6.Controls.Add(Me.CheckBox5M)
        Me.GroupBox6.Controls.Add(Me.CheckBox4M)
        Me.GroupBox6.Controls.Add(Me.TextBox4M)
        Me.GroupBox6.Controls.Add(Me.CheckBox3M)
        Me.GroupBox6.Controls.Add(Me.CheckBox1M)
        Me.GroupBox6.Controls.Add(Me.CheckBox2M)
        Me.GroupBox6.Controls.Add(Me.PictureBox3)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox6.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(0, 96)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(254, 135)
        Me.GroupBox6.TabIndex = 73
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Параметры отображения трассы:"
        '
        'Button3M
        '
        Me.Button3M.BackColor = System.Drawing.Color.White
        Me.Button3M.BackgroundImage = CType(resources.GetObject("Button3M.BackgroundImage"), System.Drawing.Image)
        Me.Button3M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3M.Location = New System.Drawing.Point(210, 80)
        Me.Button3M.Name = "Button3M"
        Me.Button3M.Size = New System.Drawing.Size(30, 20)
        Me.Button3M.TabIndex = 55
        Me.Button3M.Tag = "1"
        Me.Button3M.UseVisualStyleBackColor = False
        Me.Button3M.Visible = False
        '
        'Button2M
        '
        Me.Button2M.BackColor = System.Drawing.Color.White
        Me.Button2M.BackgroundImage = CType(resources.GetObject("Button2M.BackgroundImage"), System.Drawing.Image)
        Me.Button2M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2M.Location = New System.Drawing.Point(133, 80)
        Me.Button2M.Name = "Button2M"
        Me.Button2M.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button2M.Size = New System.Drawing.Size(30, 20)
        Me.Button2M.TabIndex = 55
        Me.Button2M.Tag = "1"
        Me.Button2M.UseVisualStyleBackColor = False
        Me.Button2M.Visible = False
        '
        'Button1M
        '
        Me.Button1M.BackColor = System.Drawing.Color.White
        Me.Button1M.BackgroundImage = CType(resources.GetObject("Button1M.BackgroundImage"), System.Drawing.Image)
        Me.Button1M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1M.Location = New System.Drawing.Point(54, 80)
        Me.Button1M.Name = "Button1M"
        Me.Button1M.Size = New System.Drawing.Size(30, 20)
        Me.Button1M.TabIndex = 54
        Me.Button1M.Tag = "1"
        Me.Button1M.UseVisualStyleBackColor = False
        Me.Button1M.Visible = False
        '
        'TextBox8M
        '
        Me.TextBox8M.BackColor = System.Drawing.Color.Green
        Me.TextBox8M.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox8M.ForeColor = System.Drawing.Color.White
        Me.TextBox8M.Location = New System.Drawing.Point(189, 30)
        Me.TextBox8M.Name = "TextBox8M"
        Me.TextBox8M.Size = New System.Drawing.Size(35, 21)
        Me.TextBox8M.TabIndex = 56
        Me.TextBox8M.Text = "0,5"
        Me.TextBox8M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox8M.Visible = False
        '
        'TextBox7M
        '
        Me.TextBox7M.BackColor = System.Drawing.Color.Green
        Me.TextBox7M.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox7M.ForeColor = System.Drawing.Color.White
        Me.TextBox7M.Location = New System.Drawing.Point(110, 30)
        Me.TextBox7M.Name = "TextBox7M"
        Me.TextBox7M.Size = New System.Drawing.Size(35, 21)
        Me.TextBox7M.TabIndex = 56
        Me.TextBox7M.Text = "0,5"
        Me.TextBox7M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox7M.Visible = False
        '
        'TextBox6M
        '
        Me.TextBox6M.BackColor = System.Drawing.Color.Green
        Me.TextBox6M.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox6M.ForeColor = System.Drawing.Color.White
        Me.TextBox6M.Location = New System.Drawing.Point(31, 30)
        Me.TextBox6M.Name = "TextBox6M"
        Me.TextBox6M.Size = New System.Drawing.Size(35, 21)
        Me.TextBox6M.TabIndex = 55
        Me.TextBox6M.Text = "0,5"
        Me.TextBox6M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox6M.Visible = False
        '
        'CheckBox6M
        '
        Me.CheckBox6M.AutoSize = True
        Me.CheckBox6M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox6M.Location = New System.Drawing.Point(180, 84)
        Me.CheckBox6M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox6M.Name = "CheckBox6M"
        Me.CheckBox6M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox6M.TabIndex = 58
        Me.CheckBox6M.UseVisualStyleBackColor = True
        Me.CheckBox6M.Visible = False
        '
        'TextBox5M
        '
        Me.TextBox5M.BackColor = System.Drawing.Color.Green
        Me.TextBox5M.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox5M.ForeColor = System.Drawing.Color.White
        Me.TextBox5M.Location = New System.Drawing.Point(162, 102)
        Me.TextBox5M.Name = "TextBox5M"
        Me.TextBox5M.Size = New System.Drawing.Size(50, 22)
        Me.TextBox5M.TabIndex = 59
        Me.TextBox5M.Text = "1"
        Me.TextBox5M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox5M.Visible = False
        '
        'CheckBox5M
        '
        Me.CheckBox5M.AutoSize = True
        Me.CheckBox5M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox5M.Location = New System.Drawing.Point(21, 84)
        Me.CheckBox5M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox5M.Name = "CheckBox5M"
        Me.CheckBox5M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox5M.TabIndex = 57
        Me.CheckBox5M.UseVisualStyleBackColor = True
        Me.CheckBox5M.Visible = False
        '
        'CheckBox4M
        '
        Me.CheckBox4M.AutoSize = True
        Me.CheckBox4M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox4M.Location = New System.Drawing.Point(101, 84)
        Me.CheckBox4M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox4M.Name = "CheckBox4M"
        Me.CheckBox4M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4M.TabIndex = 56
        Me.CheckBox4M.UseVisualStyleBackColor = True
        '
        'TextBox4M
        '
        Me.TextBox4M.BackColor = System.Drawing.Color.Green
        Me.TextBox4M.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox4M.ForeColor = System.Drawing.Color.White
        Me.TextBox4M.Location = New System.Drawing.Point(83, 102)
        Me.TextBox4M.Name = "TextBox4M"
        Me.TextBox4M.Size = New System.Drawing.Size(50, 22)
        Me.TextBox4M.TabIndex = 54
        Me.TextBox4M.Text = "1"
        Me.TextBox4M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox4M.Visible = False
        '
        'CheckBox3M
        '
        Me.CheckBox3M.AutoSize = True
        Me.CheckBox3M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3M.Location = New System.Drawing.Point(219, 106)
        Me.CheckBox3M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox3M.Name = "CheckBox3M"
        Me.CheckBox3M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3M.TabIndex = 55
        Me.CheckBox3M.UseVisualStyleBackColor = True
        '
        'CheckBox1M
        '
        Me.CheckBox1M.AutoSize = True
        Me.CheckBox1M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1M.Location = New System.Drawing.Point(62, 106)
        Me.CheckBox1M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox1M.Name = "CheckBox1M"
        Me.CheckBox1M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1M.TabIndex = 55
        Me.CheckBox1M.UseVisualStyleBackColor = True
        '
        'CheckBox2M
        '
        Me.CheckBox2M.AutoSize = True
        Me.CheckBox2M.Checked = True
        Me.CheckBox2M.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2M.Enabled = False
        Me.CheckBox2M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2M.Location = New System.Drawing.Point(141, 106)
        Me.CheckBox2M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox2M.Name = "CheckBox2M"
        Me.CheckBox2M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2M.TabIndex = 54
        Me.CheckBox2M.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(3, 18)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(248, 114)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'TextBox29
        '
        Me.TextBox29.BackColor = System.Drawing.Color.White
        Me.TextBox29.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox29.ForeColor = System.Drawing.Color.Black
        Me.TextBox29.Location = New System.Drawing.Point(162, 129)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(50, 22)
        Me.TextBox29.TabIndex = 72
        Me.TextBox29.Text = "1"
        Me.TextBox29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(137, 132)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(19, 15)
        Me.Label19.TabIndex = 71
        Me.Label19.Text = "№"
        '
        'TextBox30
        '
        Me.TextBox30.BackColor = System.Drawing.Color.White
        Me.TextBox30.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox30.ForeColor = System.Drawing.Color.Black
        Me.TextBox30.Location = New System.Drawing.Point(81, 129)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(50, 22)
        Me.TextBox30.TabIndex = 70
        Me.TextBox30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label20.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label20.Location = New System.Drawing.Point(0, 71)
        Me.Label20.Name = "Label20"
        Me.Label20.Padding = New System.Windows.Forms.Padding(15, 5, 0, 5)
        Me.Label20.Size = New System.Drawing.Size(75, 25)
        Me.Label20.TabIndex = 69
        Me.Label20.Text = "Префикс:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label21.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label21.Location = New System.Drawing.Point(0, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label21.Size = New System.Drawing.Size(88, 15)
        Me.Label21.TabIndex = 68
        Me.Label21.Text = "Номер точки:"
        '
        'TextBox1M
        '
        Me.TextBox1M.BackColor = System.Drawing.Color.White
        Me.TextBox1M.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox1M.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox1M.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1M.ForeColor = System.Drawing.Color.DarkRed
        Me.TextBox1M.Location = New System.Drawing.Point(0, 34)
        Me.TextBox1M.Name = "TextBox1M"
        Me.TextBox1M.Size = New System.Drawing.Size(254, 22)
        Me.TextBox1M.TabIndex = 67
        Me.TextBox1M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label22.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label22.Location = New System.Drawing.Point(0, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(114, 15)
        Me.Label22.TabIndex = 66
        Me.Label22.Text = "Имя линии/трассы:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label23.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(0, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.Label23.Size = New System.Drawing.Size(248, 19)
        Me.Label23.TabIndex = 65
        Me.Label23.Text = "Построение кабельной муфты:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage7.Controls.Add(Me.ToolStrip4)
        Me.TabPage7.Controls.Add(Me.TextBox37)
        Me.TabPage7.Controls.Add(Me.Label42)
        Me.TabPage7.Controls.Add(Me.TextBox36)
        Me.TabPage7.Controls.Add(Me.Label41)
        Me.TabPage7.Controls.Add(Me.CheckBox16)
        Me.TabPage7.Controls.Add(Me.GroupBox11)
        Me.TabPage7.Controls.Add(Me.GroupBox10)
        Me.TabPage7.Controls.Add(Me.TextBox3G)
        Me.TabPage7.Controls.Add(Me.Label32)
        Me.TabPage7.Controls.Add(Me.TextBox2G)
        Me.TabPage7.Controls.Add(Me.Label33)
        Me.TabPage7.Controls.Add(Me.Label34)
        Me.TabPage7.Controls.Add(Me.TextBox1G)
        Me.TabPage7.Controls.Add(Me.Label31)
        Me.TabPage7.Controls.Add(Me.Label29)
        Me.TabPage7.Location = New System.Drawing.Point(4, 27)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(258, 578)
        Me.TabPage7.TabIndex = 3
        Me.TabPage7.Text = "Закрытый переход"
        '
        'ToolStrip4
        '
        Me.ToolStrip4.AllowItemReorder = True
        Me.ToolStrip4.AllowMerge = False
        Me.ToolStrip4.AutoSize = False
        Me.ToolStrip4.BackColor = System.Drawing.Color.Green
        Me.ToolStrip4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip4.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton7, Me.ToolStripButton16, Me.ToolStripSeparator4})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 544)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip4.Size = New System.Drawing.Size(254, 30)
        Me.ToolStrip4.TabIndex = 86
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton7.Text = "Построить закрытый переход"
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton16.Image = CType(resources.GetObject("ToolStripButton16.Image"), System.Drawing.Image)
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton16.Text = "Продолжить построение КЛ закрытым переходом"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 30)
        '
        'TextBox37
        '
        Me.TextBox37.BackColor = System.Drawing.Color.White
        Me.TextBox37.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox37.ForeColor = System.Drawing.Color.Black
        Me.TextBox37.Location = New System.Drawing.Point(128, 444)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(50, 22)
        Me.TextBox37.TabIndex = 80
        Me.TextBox37.Text = "1"
        Me.TextBox37.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox37.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label42.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label42.Location = New System.Drawing.Point(0, 441)
        Me.Label42.Name = "Label42"
        Me.Label42.Padding = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.Label42.Size = New System.Drawing.Size(122, 25)
        Me.Label42.TabIndex = 79
        Me.Label42.Text = "Ширина камеры, м:"
        Me.Label42.Visible = False
        '
        'TextBox36
        '
        Me.TextBox36.BackColor = System.Drawing.Color.White
        Me.TextBox36.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox36.ForeColor = System.Drawing.Color.Black
        Me.TextBox36.Location = New System.Drawing.Point(128, 419)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(50, 22)
        Me.TextBox36.TabIndex = 78
        Me.TextBox36.Text = "1"
        Me.TextBox36.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox36.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label41.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label41.Location = New System.Drawing.Point(0, 416)
        Me.Label41.Name = "Label41"
        Me.Label41.Padding = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.Label41.Size = New System.Drawing.Size(111, 25)
        Me.Label41.TabIndex = 77
        Me.Label41.Text = "Длина камеры, м:"
        Me.Label41.Visible = False
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox16.ForeColor = System.Drawing.Color.Black
        Me.CheckBox16.Location = New System.Drawing.Point(0, 392)
        Me.CheckBox16.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Padding = New System.Windows.Forms.Padding(5, 0, 5, 5)
        Me.CheckBox16.Size = New System.Drawing.Size(254, 24)
        Me.CheckBox16.TabIndex = 76
        Me.CheckBox16.Text = "Добавить камеры (ГШБ):"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox11.Controls.Add(Me.Button30)
        Me.GroupBox11.Controls.Add(Me.ComboBox11)
        Me.GroupBox11.Controls.Add(Me.DataGridView4)
        Me.GroupBox11.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox11.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(0, 276)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(254, 116)
        Me.GroupBox11.TabIndex = 75
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Вариант трассы:"
        '
        'Button30
        '
        Me.Button30.BackColor = System.Drawing.Color.White
        Me.Button30.BackgroundImage = CType(resources.GetObject("Button30.BackgroundImage"), System.Drawing.Image)
        Me.Button30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button30.Location = New System.Drawing.Point(227, 17)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(25, 25)
        Me.Button30.TabIndex = 68
        Me.Button30.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button30, "Спецификация выбранного варианта")
        Me.Button30.UseVisualStyleBackColor = False
        '
        'ComboBox11
        '
        Me.ComboBox11.BackColor = System.Drawing.Color.White
        Me.ComboBox11.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.DropDownWidth = 260
        Me.ComboBox11.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox11.ForeColor = System.Drawing.Color.Black
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(3, 18)
        Me.ComboBox11.MaximumSize = New System.Drawing.Size(220, 0)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox11.Size = New System.Drawing.Size(220, 23)
        Me.ComboBox11.TabIndex = 67
        '
        'DataGridView4
        '
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.AllowUserToResizeRows = False
        Me.DataGridView4.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView4.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView4.ColumnHeadersHeight = 25
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView4.ColumnHeadersVisible = False
        Me.DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.Column1, Me.DataGridViewImageColumn4})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView4.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DataGridView4.EnableHeadersVisualStyles = False
        Me.DataGridView4.GridColor = System.Drawing.Color.Black
        Me.DataGridView4.Location = New System.Drawing.Point(3, 42)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.RowHeadersVisible = False
        Me.DataGridView4.RowHeadersWidth = DISTANCE
        Me.DataGridView4.Size = New System.Drawing.Size(248, 71)
        Me.DataGridView4.TabIndex = 32
        '
        'DataGridViewCheckBoxColumn3
        '
        Me.DataGridViewCheckBoxColumn3.HeaderText = ""
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCheckBoxColumn3.ToolTipText = "Выбор линии/цепи"
        Me.DataGridViewCheckBoxColumn3.Visible = False
        Me.DataGridViewCheckBoxColumn3.Width = 25
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn4.HeaderText = "Наименование линий/цепей"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column1
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column1.HeaderText = "L, м"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.ToolTipText = "Установленная длина линии/цепи, м"
        Me.Column1.Visible = False
        Me.Column1.Width = 50
        '
        'DataGridViewImageColumn4
        '
        Me.DataGridViewImageColumn4.HeaderText = "info"
        Me.DataGridViewImageColumn4.Image = CType(resources.GetObject("DataGridViewImageColumn4.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        Me.DataGridViewImageColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn4.Visible = False
        Me.DataGridViewImageColumn4.Width = 30
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox10.Controls.Add(Me.Label40)
        Me.GroupBox10.Controls.Add(Me.Label39)
        Me.GroupBox10.Controls.Add(Me.Label38)
        Me.GroupBox10.Controls.Add(Me.Label37)
        Me.GroupBox10.Controls.Add(Me.Label36)
        Me.GroupBox10.Controls.Add(Me.Label35)
        Me.GroupBox10.Controls.Add(Me.TextBox8G)
        Me.GroupBox10.Controls.Add(Me.TextBox7G)
        Me.GroupBox10.Controls.Add(Me.TextBox6G)
        Me.GroupBox10.Controls.Add(Me.TextBox5G)
        Me.GroupBox10.Controls.Add(Me.TextBox4G)
        Me.GroupBox10.Controls.Add(Me.CheckBox3G)
        Me.GroupBox10.Controls.Add(Me.CheckBox1G)
        Me.GroupBox10.Controls.Add(Me.CheckBox2G)
        Me.GroupBox10.Controls.Add(Me.PictureBox5)
        Me.GroupBox10.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox10.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(0, 96)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(254, 180)
        Me.GroupBox10.TabIndex = 74
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Параметры отображения трассы:"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.White
        Me.Label40.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label40.Location = New System.Drawing.Point(220, 95)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(26, 15)
        Me.Label40.TabIndex = 80
        Me.Label40.Text = "мм."
        Me.Label40.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.White
        Me.Label39.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label39.Location = New System.Drawing.Point(146, 56)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(26, 15)
        Me.Label39.TabIndex = 79
        Me.Label39.Text = "мм."
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.White
        Me.Label38.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label38.Location = New System.Drawing.Point(69, 95)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(26, 15)
        Me.Label38.TabIndex = 78
        Me.Label38.Text = "мм."
        Me.Label38.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.White
        Me.Label37.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label37.Location = New System.Drawing.Point(162, 95)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(23, 15)
        Me.Label37.TabIndex = 77
        Me.Label37.Text = "d="
        Me.Label37.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label36.Location = New System.Drawing.Point(86, 56)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(23, 15)
        Me.Label36.TabIndex = 76
        Me.Label36.Text = "d="
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.White
        Me.Label35.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label35.Location = New System.Drawing.Point(9, 95)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(23, 15)
        Me.Label35.TabIndex = 75
        Me.Label35.Text = "d="
        Me.Label35.Visible = False
        '
        'TextBox8G
        '
        Me.TextBox8G.BackColor = System.Drawing.Color.Green
        Me.TextBox8G.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox8G.ForeColor = System.Drawing.Color.White
        Me.TextBox8G.Location = New System.Drawing.Point(184, 92)
        Me.TextBox8G.Name = "TextBox8G"
        Me.TextBox8G.Size = New System.Drawing.Size(35, 21)
        Me.TextBox8G.TabIndex = 56
        Me.TextBox8G.Text = "720"
        Me.TextBox8G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox8G.Visible = False
        '
        'TextBox7G
        '
        Me.TextBox7G.BackColor = System.Drawing.Color.Green
        Me.TextBox7G.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox7G.ForeColor = System.Drawing.Color.White
        Me.TextBox7G.Location = New System.Drawing.Point(109, 53)
        Me.TextBox7G.Name = "TextBox7G"
        Me.TextBox7G.Size = New System.Drawing.Size(35, 21)
        Me.TextBox7G.TabIndex = 56
        Me.TextBox7G.Text = "720"
        Me.TextBox7G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox6G
        '
        Me.TextBox6G.BackColor = System.Drawing.Color.Green
        Me.TextBox6G.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox6G.ForeColor = System.Drawing.Color.White
        Me.TextBox6G.Location = New System.Drawing.Point(32, 92)
        Me.TextBox6G.Name = "TextBox6G"
        Me.TextBox6G.Size = New System.Drawing.Size(35, 21)
        Me.TextBox6G.TabIndex = 55
        Me.TextBox6G.Text = "720"
        Me.TextBox6G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox6G.Visible = False
        '
        'TextBox5G
        '
        Me.TextBox5G.BackColor = System.Drawing.Color.Green
        Me.TextBox5G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox5G.ForeColor = System.Drawing.Color.White
        Me.TextBox5G.Location = New System.Drawing.Point(139, 148)
        Me.TextBox5G.Name = "TextBox5G"
        Me.TextBox5G.Size = New System.Drawing.Size(50, 22)
        Me.TextBox5G.TabIndex = 59
        Me.TextBox5G.Text = "3"
        Me.TextBox5G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox5G.Visible = False
        '
        'TextBox4G
        '
        Me.TextBox4G.BackColor = System.Drawing.Color.Green
        Me.TextBox4G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox4G.ForeColor = System.Drawing.Color.White
        Me.TextBox4G.Location = New System.Drawing.Point(61, 148)
        Me.TextBox4G.Name = "TextBox4G"
        Me.TextBox4G.Size = New System.Drawing.Size(50, 22)
        Me.TextBox4G.TabIndex = 54
        Me.TextBox4G.Text = "3"
        Me.TextBox4G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox4G.Visible = False
        '
        'CheckBox3G
        '
        Me.CheckBox3G.AutoSize = True
        Me.CheckBox3G.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3G.Location = New System.Drawing.Point(196, 152)
        Me.CheckBox3G.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox3G.Name = "CheckBox3G"
        Me.CheckBox3G.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3G.TabIndex = 55
        Me.CheckBox3G.UseVisualStyleBackColor = True
        '
        'CheckBox1G
        '
        Me.CheckBox1G.AutoSize = True
        Me.CheckBox1G.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1G.Location = New System.Drawing.Point(41, 152)
        Me.CheckBox1G.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox1G.Name = "CheckBox1G"
        Me.CheckBox1G.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1G.TabIndex = 55
        Me.CheckBox1G.UseVisualStyleBackColor = True
        '
        'CheckBox2G
        '
        Me.CheckBox2G.AutoSize = True
        Me.CheckBox2G.Checked = True
        Me.CheckBox2G.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2G.Enabled = False
        Me.CheckBox2G.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2G.Location = New System.Drawing.Point(119, 152)
        Me.CheckBox2G.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox2G.Name = "CheckBox2G"
        Me.CheckBox2G.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2G.TabIndex = 54
        Me.CheckBox2G.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.InitialImage = Nothing
        Me.PictureBox5.Location = New System.Drawing.Point(3, 18)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(248, 159)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 0
        Me.PictureBox5.TabStop = False
        '
        'TextBox3G
        '
        Me.TextBox3G.BackColor = System.Drawing.Color.White
        Me.TextBox3G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox3G.ForeColor = System.Drawing.Color.Black
        Me.TextBox3G.Location = New System.Drawing.Point(162, 74)
        Me.TextBox3G.Name = "TextBox3G"
        Me.TextBox3G.Size = New System.Drawing.Size(50, 22)
        Me.TextBox3G.TabIndex = 73
        Me.TextBox3G.Text = "1"
        Me.TextBox3G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label32.Location = New System.Drawing.Point(137, 77)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(19, 15)
        Me.Label32.TabIndex = 72
        Me.Label32.Text = "№"
        '
        'TextBox2G
        '
        Me.TextBox2G.BackColor = System.Drawing.Color.White
        Me.TextBox2G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox2G.ForeColor = System.Drawing.Color.Black
        Me.TextBox2G.Location = New System.Drawing.Point(81, 74)
        Me.TextBox2G.Name = "TextBox2G"
        Me.TextBox2G.Size = New System.Drawing.Size(50, 22)
        Me.TextBox2G.TabIndex = 71
        Me.TextBox2G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label33.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label33.Location = New System.Drawing.Point(0, 71)
        Me.Label33.Name = "Label33"
        Me.Label33.Padding = New System.Windows.Forms.Padding(15, 5, 0, 5)
        Me.Label33.Size = New System.Drawing.Size(75, 25)
        Me.Label33.TabIndex = 70
        Me.Label33.Text = "Префикс:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label34.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label34.Location = New System.Drawing.Point(0, 56)
        Me.Label34.Name = "Label34"
        Me.Label34.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label34.Size = New System.Drawing.Size(88, 15)
        Me.Label34.TabIndex = 69
        Me.Label34.Text = "Номер точки:"
        '
        'TextBox1G
        '
        Me.TextBox1G.BackColor = System.Drawing.Color.White
        Me.TextBox1G.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox1G.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox1G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1G.ForeColor = System.Drawing.Color.Blue
        Me.TextBox1G.Location = New System.Drawing.Point(0, 34)
        Me.TextBox1G.Name = "TextBox1G"
        Me.TextBox1G.Size = New System.Drawing.Size(254, 22)
        Me.TextBox1G.TabIndex = 68
        Me.TextBox1G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label31.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label31.Location = New System.Drawing.Point(0, 19)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(114, 15)
        Me.Label31.TabIndex = 67
        Me.Label31.Text = "Имя линии/трассы:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label29.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(0, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label29.Size = New System.Drawing.Size(252, 19)
        Me.Label29.TabIndex = 66
    End Sub

End Class
