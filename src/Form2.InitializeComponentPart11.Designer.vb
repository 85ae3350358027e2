Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Можно изменять ее с помощью конструктора форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart11()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Dim DataGridViewCellStyle236 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle237 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle238 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle239 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle240 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle241 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle242 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle243 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle244 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TextBox50.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox50.ForeColor = System.Drawing.Color.Black
        Me.TextBox50.Location = New System.Drawing.Point(278, 142)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.ReadOnly = True
        Me.TextBox50.Size = New System.Drawing.Size(85, 26)
        Me.TextBox50.TabIndex = 92
        Me.TextBox50.Text = "0"
        Me.TextBox50.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label194.ForeColor = System.Drawing.Color.White
        Me.Label194.Location = New System.Drawing.Point(6, 145)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(173, 19)
        Me.Label194.TabIndex = 91
        Me.Label194.Text = "Допустимый габарит, м:"
        '
        'TextBox51
        '
        Me.TextBox51.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox51.BackColor = System.Drawing.Color.Green
        Me.TextBox51.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox51.ForeColor = System.Drawing.Color.Black
        Me.TextBox51.Location = New System.Drawing.Point(278, 112)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.ReadOnly = True
        Me.TextBox51.Size = New System.Drawing.Size(85, 26)
        Me.TextBox51.TabIndex = 90
        Me.TextBox51.Text = "0"
        Me.TextBox51.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label196
        '
        Me.Label196.AutoSize = True
        Me.Label196.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label196.ForeColor = System.Drawing.Color.White
        Me.Label196.Location = New System.Drawing.Point(6, 25)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(114, 19)
        Me.Label196.TabIndex = 77
        Me.Label196.Text = "Коммуникация:"
        '
        'Label197
        '
        Me.Label197.AutoSize = True
        Me.Label197.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label197.ForeColor = System.Drawing.Color.White
        Me.Label197.Location = New System.Drawing.Point(6, 55)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(191, 19)
        Me.Label197.TabIndex = 75
        Me.Label197.Text = "Отметка коммуникации, м:"
        '
        'Label198
        '
        Me.Label198.AutoSize = True
        Me.Label198.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label198.ForeColor = System.Drawing.Color.White
        Me.Label198.Location = New System.Drawing.Point(6, 85)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(201, 19)
        Me.Label198.TabIndex = 2
        Me.Label198.Text = "Расстояние от опоры №1, м:"
        '
        'ComboBox32
        '
        Me.ComboBox32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox32.BackColor = System.Drawing.Color.White
        Me.ComboBox32.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox32.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox32.ForeColor = System.Drawing.Color.Black
        Me.ComboBox32.FormattingEnabled = True
        Me.ComboBox32.Items.AddRange(New Object() {"ВЛ 0,4кВ", "ВЛ 6-20кВ", "ВЛ более 20кВ"})
        Me.ComboBox32.Location = New System.Drawing.Point(145, 23)
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox32.Size = New System.Drawing.Size(218, 26)
        Me.ComboBox32.TabIndex = 83
        '
        'TextBox55
        '
        Me.TextBox55.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox55.BackColor = System.Drawing.Color.Green
        Me.TextBox55.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox55.ForeColor = System.Drawing.Color.Black
        Me.TextBox55.Location = New System.Drawing.Point(278, 52)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.ReadOnly = True
        Me.TextBox55.Size = New System.Drawing.Size(85, 26)
        Me.TextBox55.TabIndex = 86
        Me.TextBox55.Text = "0"
        Me.TextBox55.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox56
        '
        Me.TextBox56.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox56.BackColor = System.Drawing.Color.Green
        Me.TextBox56.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox56.ForeColor = System.Drawing.Color.Black
        Me.TextBox56.Location = New System.Drawing.Point(278, 82)
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.ReadOnly = True
        Me.TextBox56.Size = New System.Drawing.Size(85, 26)
        Me.TextBox56.TabIndex = 88
        Me.TextBox56.Text = "0"
        Me.TextBox56.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button23
        '
        Me.Button23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button23.Location = New System.Drawing.Point(3, 433)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(341, 30)
        Me.Button23.TabIndex = 99
        Me.Button23.Text = "ПРОВЕРИТЬ ГАБАРИТ"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'ComboBox29
        '
        Me.ComboBox29.BackColor = System.Drawing.Color.White
        Me.ComboBox29.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox29.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox29.ForeColor = System.Drawing.Color.Black
        Me.ComboBox29.FormattingEnabled = True
        Me.ComboBox29.Items.AddRange(New Object() {"ВЛ 0,4кВ", "ВЛ 6-20кВ", "Совместная"})
        Me.ComboBox29.Location = New System.Drawing.Point(3, 5)
        Me.ComboBox29.Name = "ComboBox29"
        Me.ComboBox29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox29.Size = New System.Drawing.Size(150, 27)
        Me.ComboBox29.TabIndex = 98
        '
        'Button22
        '
        Me.Button22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button22.Location = New System.Drawing.Point(726, 385)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(370, 30)
        Me.Button22.TabIndex = 97
        Me.Button22.Text = "ПОСТРОИТЬ КОММУНИКАЦИЮ"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        Me.GroupBox18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox18.BackColor = System.Drawing.Color.Green
        Me.GroupBox18.Controls.Add(Me.PictureBox100)
        Me.GroupBox18.Controls.Add(Me.PictureBox101)
        Me.GroupBox18.Controls.Add(Me.PictureBox60)
        Me.GroupBox18.Controls.Add(Me.TextBox54)
        Me.GroupBox18.Controls.Add(Me.Label204)
        Me.GroupBox18.Controls.Add(Me.TextBox53)
        Me.GroupBox18.Controls.Add(Me.Label203)
        Me.GroupBox18.Controls.Add(Me.TextBox52)
        Me.GroupBox18.Controls.Add(Me.Label202)
        Me.GroupBox18.Controls.Add(Me.Label199)
        Me.GroupBox18.Controls.Add(Me.Label200)
        Me.GroupBox18.Controls.Add(Me.Label201)
        Me.GroupBox18.Controls.Add(Me.ComboBox28)
        Me.GroupBox18.Controls.Add(Me.TextBox47)
        Me.GroupBox18.Controls.Add(Me.TextBox48)
        Me.GroupBox18.Controls.Add(Me.TextBox154)
        Me.GroupBox18.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox18.ForeColor = System.Drawing.Color.White
        Me.GroupBox18.Location = New System.Drawing.Point(350, 172)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(370, 210)
        Me.GroupBox18.TabIndex = 96
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Параметры пересечения"
        '
        'PictureBox100
        '
        Me.PictureBox100.Image = CType(resources.GetObject("PictureBox100.Image"), System.Drawing.Image)
        Me.PictureBox100.Location = New System.Drawing.Point(221, 145)
        Me.PictureBox100.Name = "PictureBox100"
        Me.PictureBox100.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox100.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox100.TabIndex = 102
        Me.PictureBox100.TabStop = False
        Me.PictureBox100.Visible = False
        '
        'PictureBox101
        '
        Me.PictureBox101.Image = CType(resources.GetObject("PictureBox101.Image"), System.Drawing.Image)
        Me.PictureBox101.Location = New System.Drawing.Point(221, 145)
        Me.PictureBox101.Name = "PictureBox101"
        Me.PictureBox101.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox101.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox101.TabIndex = 101
        Me.PictureBox101.TabStop = False
        Me.PictureBox101.Visible = False
        '
        'PictureBox60
        '
        Me.PictureBox60.Image = CType(resources.GetObject("PictureBox60.Image"), System.Drawing.Image)
        Me.PictureBox60.Location = New System.Drawing.Point(119, 25)
        Me.PictureBox60.Name = "PictureBox60"
        Me.PictureBox60.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox60.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox60.TabIndex = 95
        Me.PictureBox60.TabStop = False
        Me.PictureBox60.Visible = False
        '
        'TextBox54
        '
        Me.TextBox54.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox54.BackColor = System.Drawing.Color.Green
        Me.TextBox54.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox54.ForeColor = System.Drawing.Color.Black
        Me.TextBox54.Location = New System.Drawing.Point(279, 172)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.ReadOnly = True
        Me.TextBox54.Size = New System.Drawing.Size(85, 26)
        Me.TextBox54.TabIndex = 94
        Me.TextBox54.Text = "0"
        Me.TextBox54.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label204
        '
        Me.Label204.AutoSize = True
        Me.Label204.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label204.ForeColor = System.Drawing.Color.White
        Me.Label204.Location = New System.Drawing.Point(6, 175)
        Me.Label204.Name = "Label204"
        Me.Label204.Size = New System.Drawing.Size(186, 19)
        Me.Label204.TabIndex = 93
        Me.Label204.Text = "Полученный габарит, м:"
        '
        'TextBox53
        '
        Me.TextBox53.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox53.BackColor = System.Drawing.Color.Green
        Me.TextBox53.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox53.ForeColor = System.Drawing.Color.Black
        Me.TextBox53.Location = New System.Drawing.Point(278, 142)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.ReadOnly = True
        Me.TextBox53.Size = New System.Drawing.Size(85, 26)
        Me.TextBox53.TabIndex = 92
        Me.TextBox53.Text = "0"
        Me.TextBox53.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label203
        '
        Me.Label203.AutoSize = True
        Me.Label203.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label203.ForeColor = System.Drawing.Color.White
        Me.Label203.Location = New System.Drawing.Point(6, 145)
        Me.Label203.Name = "Label203"
        Me.Label203.Size = New System.Drawing.Size(173, 19)
        Me.Label203.TabIndex = 91
        Me.Label203.Text = "Допустимый габарит, м:"
        '
        'TextBox52
        '
        Me.TextBox52.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox52.BackColor = System.Drawing.Color.Green
        Me.TextBox52.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox52.ForeColor = System.Drawing.Color.Black
        Me.TextBox52.Location = New System.Drawing.Point(278, 112)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.ReadOnly = True
        Me.TextBox52.Size = New System.Drawing.Size(85, 26)
        Me.TextBox52.TabIndex = 90
        Me.TextBox52.Text = "0"
        Me.TextBox52.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label202
        '
        Me.Label202.AutoSize = True
        Me.Label202.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label202.ForeColor = System.Drawing.Color.White
        Me.Label202.Location = New System.Drawing.Point(6, 115)
        Me.Label202.Name = "Label202"
        Me.Label202.Size = New System.Drawing.Size(176, 19)
        Me.Label202.TabIndex = 89
        Me.Label202.Text = "Ширина пересечения, м:"
        '
        'Label199
        '
        Me.Label199.AutoSize = True
        Me.Label199.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label199.ForeColor = System.Drawing.Color.White
        Me.Label199.Location = New System.Drawing.Point(6, 25)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(99, 19)
        Me.Label199.TabIndex = 77
        Me.Label199.Text = "Пересечение:"
        '
        'Label200
        '
        Me.Label200.AutoSize = True
        Me.Label200.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label200.ForeColor = System.Drawing.Color.White
        Me.Label200.Location = New System.Drawing.Point(6, 55)
        Me.Label200.Name = "Label200"
        Me.Label200.Size = New System.Drawing.Size(228, 19)
        Me.Label200.TabIndex = 75
        Me.Label200.Text = "Отметка пересечения (вверх), м:"
        '
        'Label201
        '
        Me.Label201.AutoSize = True
        Me.Label201.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label201.ForeColor = System.Drawing.Color.White
        Me.Label201.Location = New System.Drawing.Point(6, 85)
        Me.Label201.Name = "Label201"
        Me.Label201.Size = New System.Drawing.Size(201, 19)
        Me.Label201.TabIndex = 2
        Me.Label201.Text = "Расстояние от опоры №1, м:"
        '
        'ComboBox28
        '
        Me.ComboBox28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox28.BackColor = System.Drawing.Color.White
        Me.ComboBox28.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox28.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox28.ForeColor = System.Drawing.Color.Black
        Me.ComboBox28.FormattingEnabled = True
        Me.ComboBox28.Items.AddRange(New Object() {"Земля", "Автодорога", "Водное препятствие"})
        Me.ComboBox28.Location = New System.Drawing.Point(145, 23)
        Me.ComboBox28.Name = "ComboBox28"
        Me.ComboBox28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox28.Size = New System.Drawing.Size(218, 26)
        Me.ComboBox28.TabIndex = 83
        '
        'TextBox47
        '
        Me.TextBox47.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox47.BackColor = System.Drawing.Color.Green
        Me.TextBox47.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox47.ForeColor = System.Drawing.Color.Black
        Me.TextBox47.Location = New System.Drawing.Point(278, 52)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.ReadOnly = True
        Me.TextBox47.Size = New System.Drawing.Size(85, 26)
        Me.TextBox47.TabIndex = 86
        Me.TextBox47.Text = "0"
        Me.TextBox47.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox48
        '
        Me.TextBox48.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox48.BackColor = System.Drawing.Color.Green
        Me.TextBox48.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox48.ForeColor = System.Drawing.Color.Black
        Me.TextBox48.Location = New System.Drawing.Point(278, 82)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.ReadOnly = True
        Me.TextBox48.Size = New System.Drawing.Size(85, 26)
        Me.TextBox48.TabIndex = 88
        Me.TextBox48.Text = "0"
        Me.TextBox48.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox154
        '
        Me.TextBox154.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox154.BackColor = System.Drawing.Color.Green
        Me.TextBox154.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox154.ForeColor = System.Drawing.Color.Black
        Me.TextBox154.Location = New System.Drawing.Point(279, 172)
        Me.TextBox154.Name = "TextBox154"
        Me.TextBox154.ReadOnly = True
        Me.TextBox154.Size = New System.Drawing.Size(85, 26)
        Me.TextBox154.TabIndex = 101
        Me.TextBox154.Text = "0"
        Me.TextBox154.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox154.Visible = False
        '
        'GroupBox14
        '
        Me.GroupBox14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox14.BackColor = System.Drawing.Color.Green
        Me.GroupBox14.Controls.Add(Me.RadioButton5)
        Me.GroupBox14.Controls.Add(Me.RadioButton4)
        Me.GroupBox14.Controls.Add(Me.Label191)
        Me.GroupBox14.Controls.Add(Me.ComboBox27)
        Me.GroupBox14.Controls.Add(Me.Label190)
        Me.GroupBox14.Controls.Add(Me.ComboBox26)
        Me.GroupBox14.Controls.Add(Me.Label189)
        Me.GroupBox14.Controls.Add(Me.TextBox44)
        Me.GroupBox14.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox14.ForeColor = System.Drawing.Color.White
        Me.GroupBox14.Location = New System.Drawing.Point(3, 172)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(341, 210)
        Me.GroupBox14.TabIndex = 95
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Параметры построения"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton5.Location = New System.Drawing.Point(10, 145)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(208, 23)
        Me.RadioButton5.TabIndex = 79
        Me.RadioButton5.Text = "Построение провода с fmin"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton4.Location = New System.Drawing.Point(10, 115)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(212, 23)
        Me.RadioButton4.TabIndex = 78
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Построение провода с fmax"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label191.ForeColor = System.Drawing.Color.White
        Me.Label191.Location = New System.Drawing.Point(6, 25)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(174, 19)
        Me.Label191.TabIndex = 77
        Me.Label191.Text = "Масштаб вертикальный:"
        '
        'ComboBox27
        '
        Me.ComboBox27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox27.BackColor = System.Drawing.Color.White
        Me.ComboBox27.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox27.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox27.ForeColor = System.Drawing.Color.Black
        Me.ComboBox27.FormattingEnabled = True
        Me.ComboBox27.Items.AddRange(New Object() {"M 1:100", "М 1:200"})
        Me.ComboBox27.Location = New System.Drawing.Point(235, 23)
        Me.ComboBox27.Name = "ComboBox27"
        Me.ComboBox27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox27.Size = New System.Drawing.Size(100, 27)
        Me.ComboBox27.TabIndex = 76
        '
        'Label190
        '
        Me.Label190.AutoSize = True
        Me.Label190.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label190.ForeColor = System.Drawing.Color.White
        Me.Label190.Location = New System.Drawing.Point(6, 55)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(189, 19)
        Me.Label190.TabIndex = 75
        Me.Label190.Text = "Масштаб горизонтальный:"
        '
        'ComboBox26
        '
        Me.ComboBox26.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox26.BackColor = System.Drawing.Color.White
        Me.ComboBox26.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox26.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox26.ForeColor = System.Drawing.Color.Black
        Me.ComboBox26.FormattingEnabled = True
        Me.ComboBox26.Items.AddRange(New Object() {"M 1:100", "М 1:200", "М 1:500"})
        Me.ComboBox26.Location = New System.Drawing.Point(235, 53)
        Me.ComboBox26.Name = "ComboBox26"
        Me.ComboBox26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox26.Size = New System.Drawing.Size(100, 27)
        Me.ComboBox26.TabIndex = 74
        '
        'Label189
        '
        Me.Label189.AutoSize = True
        Me.Label189.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label189.ForeColor = System.Drawing.Color.White
        Me.Label189.Location = New System.Drawing.Point(6, 85)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(217, 19)
        Me.Label189.TabIndex = 2
        Me.Label189.Text = "Высота опоры от ""0"" шкалы, м:"
        '
        'TextBox44
        '
        Me.TextBox44.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox44.BackColor = System.Drawing.Color.White
        Me.TextBox44.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox44.ForeColor = System.Drawing.Color.Black
        Me.TextBox44.Location = New System.Drawing.Point(235, 84)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(100, 26)
        Me.TextBox44.TabIndex = 1
        Me.TextBox44.Text = "5"
        Me.TextBox44.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataGridView17
        '
        Me.DataGridView17.AllowUserToAddRows = False
        Me.DataGridView17.AllowUserToDeleteRows = False
        Me.DataGridView17.AllowUserToResizeRows = False
        DataGridViewCellStyle236.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView17.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle236
        Me.DataGridView17.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView17.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView17.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle237.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle237.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle237.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle237.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle237.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle237.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle237.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView17.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle237
        Me.DataGridView17.ColumnHeadersHeight = 25
        Me.DataGridView17.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView17.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn13, Me.Column31, Me.Column32, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn61, Me.Column33, Me.Column34, Me.Column35, Me.Column36, Me.Column37, Me.Column38, Me.Column39})
        DataGridViewCellStyle238.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle238.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle238.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle238.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle238.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle238.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle238.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView17.DefaultCellStyle = DataGridViewCellStyle238
        Me.DataGridView17.EnableHeadersVisualStyles = False
        Me.DataGridView17.GridColor = System.Drawing.Color.Black
        Me.DataGridView17.Location = New System.Drawing.Point(3, 41)
        Me.DataGridView17.Name = "DataGridView17"
        Me.DataGridView17.RowHeadersVisible = False
        Me.DataGridView17.RowHeadersWidth = 10
        Me.DataGridView17.Size = New System.Drawing.Size(1093, 125)
        Me.DataGridView17.TabIndex = 81
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle239.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle239.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle239.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle239
        Me.DataGridViewTextBoxColumn13.HeaderText = "Цепь / Марка провода"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Цепь / Марка провода"
        '
        'Column31
        '
        DataGridViewCellStyle240.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle240.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle240.ForeColor = System.Drawing.Color.Black
        Me.Column31.DefaultCellStyle = DataGridViewCellStyle240
        Me.Column31.HeaderText = "H на опоре №1, м"
        Me.Column31.Name = "Column31"
        Me.Column31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column31.ToolTipText = "Высота подвески провода на опоре, м"
        Me.Column31.Width = 150
        '
        'Column32
        '
        DataGridViewCellStyle241.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle241.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle241.ForeColor = System.Drawing.Color.Black
        Me.Column32.DefaultCellStyle = DataGridViewCellStyle241
        Me.Column32.HeaderText = "H на опоре №2, м"
        Me.Column32.Name = "Column32"
        Me.Column32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column32.ToolTipText = "Высота подвески провода на опоре, м"
        Me.Column32.Width = 150
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle242.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle242.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle242.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle242
        Me.DataGridViewTextBoxColumn14.HeaderText = "Режим fmax"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn14.ToolTipText = "Режим максимальной стрелы провеса"
        Me.DataGridViewTextBoxColumn14.Width = 200
        '
        'DataGridViewTextBoxColumn61
        '
        DataGridViewCellStyle243.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle243.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle243.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn61.DefaultCellStyle = DataGridViewCellStyle243
        Me.DataGridViewTextBoxColumn61.HeaderText = "fmax, м"
        Me.DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        Me.DataGridViewTextBoxColumn61.ReadOnly = True
        Me.DataGridViewTextBoxColumn61.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn61.ToolTipText = "Максимальная стрела провеса провода ,м"
        Me.DataGridViewTextBoxColumn61.Width = 90
        '
        'Column33
        '
        Me.Column33.HeaderText = "Column33"
        Me.Column33.Name = "Column33"
        Me.Column33.Visible = False
        '
        'Column34
        '
        Me.Column34.HeaderText = "Column34"
        Me.Column34.Name = "Column34"
        Me.Column34.Visible = False
        '
        'Column35
        '
        DataGridViewCellStyle244.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle244.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle244.ForeColor = System.Drawing.Color.Black
        Me.Column35.DefaultCellStyle = DataGridViewCellStyle244
        Me.Column35.HeaderText = "fmin, м"
        Me.Column35.Name = "Column35"
        Me.Column35.ReadOnly = True
        Me.Column35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column35.ToolTipText = "Минимальная стрела провеса провода ,м"
        Me.Column35.Width = 90
        '
        'Column36
        '
        Me.Column36.HeaderText = "Column36"
        Me.Column36.Name = "Column36"
        Me.Column36.Visible = False
        '
        'Column37
        '
        Me.Column37.HeaderText = "Column37"
        Me.Column37.Name = "Column37"
        Me.Column37.Visible = False
        '
        'Column38
        '
        Me.Column38.HeaderText = "Column38"
        Me.Column38.Name = "Column38"
        Me.Column38.Visible = False
        '
        'Column39
        '
        Me.Column39.HeaderText = "Column39"
        Me.Column39.Name = "Column39"
        Me.Column39.Visible = False
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label192.ForeColor = System.Drawing.Color.White
        Me.Label192.Location = New System.Drawing.Point(298, 10)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(204, 21)
        Me.Label192.TabIndex = 80
        Me.Label192.Text = "Названиие пересечения:"
        '
        'TextBox45
        '
        Me.TextBox45.BackColor = System.Drawing.Color.White
        Me.TextBox45.ForeColor = System.Drawing.Color.Black
        Me.TextBox45.Location = New System.Drawing.Point(522, 9)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(300, 26)
        Me.TextBox45.TabIndex = 79
        Me.TextBox45.Text = "Пересечение №1"
        Me.TextBox45.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button20
        '
        Me.Button20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button20.Location = New System.Drawing.Point(350, 385)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(370, 30)
        Me.Button20.TabIndex = 78
        Me.Button20.Text = "ПОСТРОИТЬ ЗЕМЛЮ/ПЕРЕСЕЧЕНИЕ"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button19.Location = New System.Drawing.Point(3, 385)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(341, 45)
        Me.Button19.TabIndex = 0
        Me.Button19.Text = "ПОСТРОИТЬ ПРОФИЛЬ ПЕРЕСЕЧЕНИЯ"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'TabPage15
        '
        Me.TabPage15.BackColor = System.Drawing.Color.White
        Me.TabPage15.Controls.Add(Me.Label206)
        Me.TabPage15.Controls.Add(Me.TextBox59)
        Me.TabPage15.Controls.Add(Me.Label207)
        Me.TabPage15.Controls.Add(Me.Label188)
        Me.TabPage15.Controls.Add(Me.ComboBox25)
        Me.TabPage15.Controls.Add(Me.ComboBox24)
        Me.TabPage15.Controls.Add(Me.Label187)
        Me.TabPage15.Controls.Add(Me.Label70)
        Me.TabPage15.Controls.Add(Me.Panel1)
        Me.TabPage15.Controls.Add(Me.Label69)
        Me.TabPage15.Controls.Add(Me.TextBox33)
        Me.TabPage15.Controls.Add(Me.Label68)
        Me.TabPage15.Controls.Add(Me.Label66)
        Me.TabPage15.Controls.Add(Me.PictureBox9)
        Me.TabPage15.Controls.Add(Me.PictureBox11)
        Me.TabPage15.Controls.Add(Me.Label67)
        Me.TabPage15.Controls.Add(Me.PictureBox14)
        Me.TabPage15.Controls.Add(Me.PictureBox15)
        Me.TabPage15.Controls.Add(Me.Label65)
        Me.TabPage15.Controls.Add(Me.PictureBox12)
        Me.TabPage15.Controls.Add(Me.PictureBox13)
        Me.TabPage15.Controls.Add(Me.Label64)
        Me.TabPage15.Controls.Add(Me.Label63)
        Me.TabPage15.Controls.Add(Me.PictureBox10)
        Me.TabPage15.Controls.Add(Me.PictureBox8)
        Me.TabPage15.Controls.Add(Me.Label62)
        Me.TabPage15.Controls.Add(Me.PictureBox7)
        Me.TabPage15.Controls.Add(Me.Label61)
        Me.TabPage15.Controls.Add(Me.Label60)
        Me.TabPage15.Controls.Add(Me.PictureBox6)
        Me.TabPage15.Controls.Add(Me.PictureBox4)
        Me.TabPage15.Controls.Add(Me.Label59)
        Me.TabPage15.Controls.Add(Me.Label58)
        Me.TabPage15.Controls.Add(Me.TextBox24)
        Me.TabPage15.Controls.Add(Me.Label57)
        Me.TabPage15.Controls.Add(Me.Label56)
        Me.TabPage15.Controls.Add(Me.TextBox18)
        Me.TabPage15.Controls.Add(Me.Label55)
        Me.TabPage15.Controls.Add(Me.PictureBox3)
        Me.TabPage15.Controls.Add(Me.PictureBox5)
        Me.TabPage15.Controls.Add(Me.Label54)
        Me.TabPage15.Controls.Add(Me.Label53)
        Me.TabPage15.Controls.Add(Me.Label52)
        Me.TabPage15.Controls.Add(Me.Label38)
        Me.TabPage15.Controls.Add(Me.PictureBox2)
        Me.TabPage15.Controls.Add(Me.Label35)
        Me.TabPage15.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPage15.ForeColor = System.Drawing.Color.Black
        Me.TabPage15.Location = New System.Drawing.Point(4, 28)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage15.Size = New System.Drawing.Size(1151, 574)
        Me.TabPage15.TabIndex = 2
        Me.TabPage15.Text = "Проверка арматуры"
        '
        'Label206
        '
        Me.Label206.AutoSize = True
        Me.Label206.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label206.Location = New System.Drawing.Point(484, 306)
        Me.Label206.Name = "Label206"
        Me.Label206.Size = New System.Drawing.Size(20, 19)
        Me.Label206.TabIndex = 77
        Me.Label206.Text = "Н"
        '
        'TextBox59
        '
        Me.TextBox59.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox59.ForeColor = System.Drawing.Color.Black
        Me.TextBox59.Location = New System.Drawing.Point(413, 303)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(65, 26)
        Me.TextBox59.TabIndex = 76
        Me.TextBox59.Text = "0"
        Me.TextBox59.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label207
        '
        Me.Label207.AutoSize = True
        Me.Label207.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label207.Location = New System.Drawing.Point(357, 306)
        Me.Label207.Name = "Label207"
        Me.Label207.Size = New System.Drawing.Size(42, 19)
        Me.Label207.TabIndex = 75
        Me.Label207.Text = "Gи ="
        '
        'Label188
        '
        Me.Label188.AutoSize = True
        Me.Label188.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label188.Location = New System.Drawing.Point(357, 375)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(211, 19)
        Me.Label188.TabIndex = 74
        Me.Label188.Text = "Выбери подвесную арматуру:"
        '
        'ComboBox25
        '
        Me.ComboBox25.BackColor = System.Drawing.Color.White
        Me.ComboBox25.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox25.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox25.ForeColor = System.Drawing.Color.Black
        Me.ComboBox25.FormattingEnabled = True
        Me.ComboBox25.Items.AddRange(New Object() {"DN 35 НИЛЕД", "PA 1500 НИЛЕД", "PAC 1500 НИЛЕД", "DN 95-120 НИЛЕД", "DN 120 НИЛЕД", "PAN 25 НИЛЕД", "PAC 95N НИЛЕД", "RPA 425/70 НИЛЕД", "RPA 450/120.S НИЛЕД", "RPA 470/120 НИЛЕД", "DN-35 Rpi НИЛЕД", "DN-70 Rpi НИЛЕД", "DN-120 Rpi НИЛЕД", "PAZ 3 НИЛЕД", "ПС 70Е НИЛЕД"})
        Me.ComboBox25.Location = New System.Drawing.Point(354, 404)
        Me.ComboBox25.Name = "ComboBox25"
        Me.ComboBox25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox25.Size = New System.Drawing.Size(231, 26)
        Me.ComboBox25.TabIndex = 73
        '
        'ComboBox24
        '
        Me.ComboBox24.BackColor = System.Drawing.Color.White
        Me.ComboBox24.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox24.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox24.ForeColor = System.Drawing.Color.Black
        Me.ComboBox24.FormattingEnabled = True
        Me.ComboBox24.Items.AddRange(New Object() {"PS 1500 НИЛЕД", "PS 2000 НИЛЕД", "PS 54 QC НИЛЕД", "ES 800 НИЛЕД", "ES 1500 НИЛЕД", "PS 95N НИЛЕД", "PS 16/120 НИЛЕД", "PSP 25/120.M НИЛЕД", "PSP 25/120.4T НИЛЕД", "ES 54-14 P ВК", "PS 1500 ВК", "PSP 25/120 ВК", "IF 27 НИЛЕД", "ПС 70Е НИЛЕД"})
        Me.ComboBox24.Location = New System.Drawing.Point(598, 150)
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox24.Size = New System.Drawing.Size(231, 26)
        Me.ComboBox24.TabIndex = 72
        '
        'Label187
        '
        Me.Label187.AutoSize = True
        Me.Label187.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label187.Location = New System.Drawing.Point(218, 153)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(370, 19)
        Me.Label187.TabIndex = 44
        Me.Label187.Text = "Выбери линейную арматуру для подвисной гирлянды:"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label70.Location = New System.Drawing.Point(646, 186)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(237, 19)
        Me.Label70.TabIndex = 43
        Me.Label70.Text = "Расчет количества изоляторов:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label88)
        Me.Panel1.Controls.Add(Me.Label87)
        Me.Panel1.Controls.Add(Me.TextBox41)
        Me.Panel1.Controls.Add(Me.Label86)
        Me.Panel1.Controls.Add(Me.Label85)
        Me.Panel1.Controls.Add(Me.Label84)
        Me.Panel1.Controls.Add(Me.TextBox40)
        Me.Panel1.Controls.Add(Me.Label83)
        Me.Panel1.Controls.Add(Me.Label82)
        Me.Panel1.Controls.Add(Me.PictureBox22)
        Me.Panel1.Controls.Add(Me.Label81)
        Me.Panel1.Controls.Add(Me.Label80)
        Me.Panel1.Controls.Add(Me.TextBox39)
        Me.Panel1.Controls.Add(Me.Label79)
        Me.Panel1.Controls.Add(Me.PictureBox21)
        Me.Panel1.Controls.Add(Me.Label78)
        Me.Panel1.Controls.Add(Me.PictureBox20)
        Me.Panel1.Controls.Add(Me.Label77)
        Me.Panel1.Controls.Add(Me.TextBox38)
        Me.Panel1.Controls.Add(Me.Label76)
        Me.Panel1.Controls.Add(Me.PictureBox19)
        Me.Panel1.Controls.Add(Me.ComboBox13)
        Me.Panel1.Controls.Add(Me.Label75)
        Me.Panel1.Controls.Add(Me.Label74)
        Me.Panel1.Controls.Add(Me.PictureBox18)
        Me.Panel1.Controls.Add(Me.Label73)
        Me.Panel1.Controls.Add(Me.TextBox37)
        Me.Panel1.Controls.Add(Me.Label72)
        Me.Panel1.Controls.Add(Me.PictureBox17)
        Me.Panel1.Controls.Add(Me.Label71)
        Me.Panel1.Controls.Add(Me.PictureBox16)
        Me.Panel1.Location = New System.Drawing.Point(650, 212)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(485, 271)
        Me.Panel1.TabIndex = 42
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label88.Location = New System.Drawing.Point(201, 208)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(35, 21)
        Me.Label88.TabIndex = 92
        Me.Label88.Text = "n ="
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label87.Location = New System.Drawing.Point(380, 235)
        Me.Label87.Margin = New System.Windows.Forms.Padding(0)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(30, 19)
        Me.Label87.TabIndex = 91
        Me.Label87.Text = "шт."
        '
        'TextBox41
        '
        Me.TextBox41.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox41.ForeColor = System.Drawing.Color.Black
        Me.TextBox41.Location = New System.Drawing.Point(310, 232)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(60, 26)
        Me.TextBox41.TabIndex = 90
        Me.TextBox41.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label86.Location = New System.Drawing.Point(4, 235)
        Me.Label86.Margin = New System.Windows.Forms.Padding(0)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(306, 19)
        Me.Label86.TabIndex = 89
        Me.Label86.Text = "Таким образом, число изоляторов составит:"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label85.Location = New System.Drawing.Point(4, 210)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(30, 19)
        Me.Label85.TabIndex = 88
        Me.Label85.Text = "k ="
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label84.Location = New System.Drawing.Point(263, 178)
        Me.Label84.Margin = New System.Windows.Forms.Padding(0)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(33, 19)
        Me.Label84.TabIndex = 87
        Me.Label84.Text = "мм;"
        '
        'TextBox40
        '
        Me.TextBox40.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox40.ForeColor = System.Drawing.Color.Black
        Me.TextBox40.Location = New System.Drawing.Point(200, 175)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(60, 26)
        Me.TextBox40.TabIndex = 86
        Me.TextBox40.Text = "255"
        Me.TextBox40.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label83.Location = New System.Drawing.Point(161, 178)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(33, 19)
        Me.Label83.TabIndex = 85
        Me.Label83.Text = "D ="
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label82.Location = New System.Drawing.Point(161, 153)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(209, 19)
        Me.Label82.TabIndex = 84
        Me.Label82.Text = "Где: D - диаметр тарелки, мм;"
        '
        'PictureBox22
        '
        Me.PictureBox22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox22.Image = CType(resources.GetObject("PictureBox22.Image"), System.Drawing.Image)
        Me.PictureBox22.Location = New System.Drawing.Point(-2, 152)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(143, 55)
        Me.PictureBox22.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox22.TabIndex = 83
        Me.PictureBox22.TabStop = False
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label81.Location = New System.Drawing.Point(85, 122)
        Me.Label81.Margin = New System.Windows.Forms.Padding(0)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(311, 19)
        Me.Label81.TabIndex = 82
        Me.Label81.Text = "к - коэффициент эффективности изоляторов;"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label80.Location = New System.Drawing.Point(380, 95)
        Me.Label80.Margin = New System.Windows.Forms.Padding(0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(33, 19)
        Me.Label80.TabIndex = 81
        Me.Label80.Text = "мм;"
        '
        'TextBox39
        '
        Me.TextBox39.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox39.ForeColor = System.Drawing.Color.Black
        Me.TextBox39.Location = New System.Drawing.Point(317, 92)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(60, 26)
        Me.TextBox39.TabIndex = 80
        Me.TextBox39.Text = "303"
        Me.TextBox39.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label79.Location = New System.Drawing.Point(156, 95)
        Me.Label79.Margin = New System.Windows.Forms.Padding(0)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(158, 19)
        Me.Label79.TabIndex = 79
        Me.Label79.Text = "- длина пути утечки ="
        '
        'PictureBox21
        '
        Me.PictureBox21.Image = CType(resources.GetObject("PictureBox21.Image"), System.Drawing.Image)
        Me.PictureBox21.Location = New System.Drawing.Point(121, 94)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(32, 25)
        Me.PictureBox21.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox21.TabIndex = 78
        Me.PictureBox21.TabStop = False
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label78.Location = New System.Drawing.Point(85, 95)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(39, 19)
        Me.Label78.TabIndex = 77
        Me.Label78.Text = "Где: "
        '
        'PictureBox20
        '
        Me.PictureBox20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox20.Image = CType(resources.GetObject("PictureBox20.Image"), System.Drawing.Image)
        Me.PictureBox20.Location = New System.Drawing.Point(-2, 91)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(81, 55)
        Me.PictureBox20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox20.TabIndex = 76
        Me.PictureBox20.TabStop = False
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label77.Location = New System.Drawing.Point(322, 62)
        Me.Label77.Margin = New System.Windows.Forms.Padding(0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(121, 19)
        Me.Label77.TabIndex = 75
        Me.Label77.Text = "мм/кВ (до 35кВ);"
        '
        'TextBox38
        '
        Me.TextBox38.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox38.ForeColor = System.Drawing.Color.Black
        Me.TextBox38.Location = New System.Drawing.Point(278, 59)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(41, 26)
        Me.TextBox38.TabIndex = 74
        Me.TextBox38.Text = "19"
        Me.TextBox38.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label76.Location = New System.Drawing.Point(257, 62)
        Me.Label76.Margin = New System.Windows.Forms.Padding(0)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(18, 19)
        Me.Label76.TabIndex = 73
        Me.Label76.Text = "="
        '
        'PictureBox19
        '
        Me.PictureBox19.Image = CType(resources.GetObject("PictureBox19.Image"), System.Drawing.Image)
        Me.PictureBox19.Location = New System.Drawing.Point(222, 60)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(32, 25)
        Me.PictureBox19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox19.TabIndex = 72
        Me.PictureBox19.TabStop = False
        '
        'ComboBox13
        '
        Me.ComboBox13.BackColor = System.Drawing.Color.White
        Me.ComboBox13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox13.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox13.ForeColor = System.Drawing.Color.Black
        Me.ComboBox13.FormattingEnabled = True
        Me.ComboBox13.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.ComboBox13.Location = New System.Drawing.Point(163, 60)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox13.Size = New System.Drawing.Size(53, 26)
        Me.ComboBox13.TabIndex = 71
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label75.Location = New System.Drawing.Point(7, 62)
        Me.Label75.Margin = New System.Windows.Forms.Padding(0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(154, 19)
        Me.Label75.TabIndex = 27
        Me.Label75.Text = "Степень загрязнения:"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label74.Location = New System.Drawing.Point(153, 34)
        Me.Label74.Margin = New System.Windows.Forms.Padding(0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(306, 19)
        Me.Label74.TabIndex = 26
        Me.Label74.Text = "- удельная длина пути утечки, ПУЭ п.1.9.10"
        '
        'PictureBox18
        '
        Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
        Me.PictureBox18.Location = New System.Drawing.Point(118, 31)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(32, 25)
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox18.TabIndex = 25
        Me.PictureBox18.TabStop = False
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label73.Location = New System.Drawing.Point(378, 5)
        Me.Label73.Margin = New System.Windows.Forms.Padding(0)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(18, 19)
        Me.Label73.TabIndex = 24
        Me.Label73.Text = "="
        '
        'TextBox37
        '
        Me.TextBox37.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox37.ForeColor = System.Drawing.Color.Black
        Me.TextBox37.Location = New System.Drawing.Point(334, 3)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(41, 26)
        Me.TextBox37.TabIndex = 23
        Me.TextBox37.Text = "10"
        Me.TextBox37.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label72.Location = New System.Drawing.Point(277, 5)
        Me.Label72.Margin = New System.Windows.Forms.Padding(0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(57, 19)
        Me.Label72.TabIndex = 22
        Me.Label72.Text = "=1,15х "
        '
        'PictureBox17
        '
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.Location = New System.Drawing.Point(152, 3)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(119, 25)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox17.TabIndex = 21
        Me.PictureBox17.TabStop = False
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    End Sub
End Class
