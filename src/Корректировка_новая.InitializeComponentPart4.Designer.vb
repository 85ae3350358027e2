Partial Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Корректировка_новая))
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TableLayoutPanel31.ColumnCount = 2
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel31.Controls.Add(Me.TextBox14T, 0, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.Label19, 0, 0)
        Me.TableLayoutPanel31.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel31.Location = New System.Drawing.Point(2, 306)
        Me.TableLayoutPanel31.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel31.Name = "TableLayoutPanel31"
        Me.TableLayoutPanel31.RowCount = 1
        Me.TableLayoutPanel31.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel31.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel31.TabIndex = 17
        '
        'TextBox14T
        '
        Me.TextBox14T.BackColor = System.Drawing.Color.White
        Me.TextBox14T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox14T.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox14T.ForeColor = System.Drawing.Color.Black
        Me.TextBox14T.Location = New System.Drawing.Point(206, 1)
        Me.TextBox14T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox14T.Name = "TextBox14T"
        Me.TextBox14T.Size = New System.Drawing.Size(67, 25)
        Me.TextBox14T.TabIndex = 3
        Me.TextBox14T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label19.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(1, 1)
        Me.Label19.Margin = New System.Windows.Forms.Padding(1)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(166, 25)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "Длина трубы установ., м:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel30
        '
        Me.TableLayoutPanel30.ColumnCount = 2
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel30.Controls.Add(Me.TextBox13T, 1, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel30.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel30.Location = New System.Drawing.Point(2, 279)
        Me.TableLayoutPanel30.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel30.Name = "TableLayoutPanel30"
        Me.TableLayoutPanel30.RowCount = 1
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel30.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel30.TabIndex = 16
        '
        'TextBox13T
        '
        Me.TextBox13T.BackColor = System.Drawing.Color.White
        Me.TextBox13T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox13T.Enabled = False
        Me.TextBox13T.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox13T.ForeColor = System.Drawing.Color.Black
        Me.TextBox13T.Location = New System.Drawing.Point(206, 1)
        Me.TextBox13T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox13T.Name = "TextBox13T"
        Me.TextBox13T.Size = New System.Drawing.Size(67, 25)
        Me.TextBox13T.TabIndex = 3
        Me.TextBox13T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label18.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(1, 1)
        Me.Label18.Margin = New System.Windows.Forms.Padding(1)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(164, 25)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Длина трубы по плану, м:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox15.Controls.Add(Me.TableLayoutPanel29)
        Me.GroupBox15.Controls.Add(Me.TableLayoutPanel28)
        Me.GroupBox15.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox15.Location = New System.Drawing.Point(2, 104)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox15.Size = New System.Drawing.Size(274, 175)
        Me.GroupBox15.TabIndex = 15
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Параметры отображения трубы, мм:"
        '
        'TableLayoutPanel29
        '
        Me.TableLayoutPanel29.ColumnCount = 4
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 37.5969!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.1938!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.4186!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.4031!))
        Me.TableLayoutPanel29.Controls.Add(Me.TextBox43, 0, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.TextBox45, 0, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.TextBox40, 0, 0)
        Me.TableLayoutPanel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel29.Location = New System.Drawing.Point(3, 143)
        Me.TableLayoutPanel29.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel29.Name = "TableLayoutPanel29"
        Me.TableLayoutPanel29.RowCount = 1
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel29.Size = New System.Drawing.Size(268, 29)
        Me.TableLayoutPanel29.TabIndex = 16
        '
        'TextBox43
        '
        Me.TextBox43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox43.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox43.Location = New System.Drawing.Point(173, 0)
        Me.TextBox43.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(55, 25)
        Me.TextBox43.TabIndex = 12
        Me.TextBox43.Text = "1000"
        Me.TextBox43.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox43.Visible = False
        '
        'TextBox45
        '
        Me.TextBox45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox45.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox45.Location = New System.Drawing.Point(106, 0)
        Me.TextBox45.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(57, 25)
        Me.TextBox45.TabIndex = 11
        Me.TextBox45.Text = "1000"
        Me.TextBox45.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox45.Visible = False
        '
        'TableLayoutPanel28
        '
        Me.TableLayoutPanel28.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.TableLayoutPanel28.ColumnCount = 4
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel28.Controls.Add(Me.TableLayoutPanel34, 0, 1)
        Me.TableLayoutPanel28.Controls.Add(Me.PictureBox4, 1, 1)
        Me.TableLayoutPanel28.Controls.Add(Me.PictureBox5, 2, 1)
        Me.TableLayoutPanel28.Controls.Add(Me.PictureBox6, 3, 1)
        Me.TableLayoutPanel28.Controls.Add(Me.CheckBox23, 1, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.CheckBox24, 2, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.CheckBox22, 3, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.Label16, 0, 0)
        Me.TableLayoutPanel28.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel28.Location = New System.Drawing.Point(3, 18)
        Me.TableLayoutPanel28.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.TableLayoutPanel28.RowCount = 2
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.TableLayoutPanel28.Size = New System.Drawing.Size(268, 125)
        Me.TableLayoutPanel28.TabIndex = 1
        '
        'TableLayoutPanel34
        '
        Me.TableLayoutPanel34.ColumnCount = 1
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel34.Controls.Add(Me.TextBox48, 0, 1)
        Me.TableLayoutPanel34.Controls.Add(Me.Label22, 0, 2)
        Me.TableLayoutPanel34.Controls.Add(Me.Label17, 0, 0)
        Me.TableLayoutPanel34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel34.Location = New System.Drawing.Point(2, 27)
        Me.TableLayoutPanel34.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel34.Name = "TableLayoutPanel34"
        Me.TableLayoutPanel34.RowCount = 3
        Me.TableLayoutPanel34.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel34.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel34.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel34.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel34.Size = New System.Drawing.Size(64, 96)
        Me.TableLayoutPanel34.TabIndex = 16
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label22.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label22.Location = New System.Drawing.Point(3, 78)
        Me.Label22.Margin = New System.Windows.Forms.Padding(3)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 15)
        Me.Label22.TabIndex = 17
        Me.Label22.Text = "Отступ:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label17.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.Location = New System.Drawing.Point(1, 1)
        Me.Label17.Margin = New System.Windows.Forms.Padding(1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 30)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Dф ="
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Label17.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox4.Location = New System.Drawing.Point(68, 27)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(64, 96)
        Me.PictureBox4.TabIndex = DISTANCE
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Visible = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackgroundImage = CType(resources.GetObject("PictureBox5.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox5.Location = New System.Drawing.Point(134, 27)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(64, 96)
        Me.PictureBox5.TabIndex = 9
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackgroundImage = CType(resources.GetObject("PictureBox6.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox6.Location = New System.Drawing.Point(200, 27)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(66, 96)
        Me.PictureBox6.TabIndex = 11
        Me.PictureBox6.TabStop = False
        Me.PictureBox6.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label16.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.Location = New System.Drawing.Point(5, 5)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(28, 17)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "КЛ"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel27
        '
        Me.TableLayoutPanel27.ColumnCount = 2
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 90.0!))
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel27.Controls.Add(Me.ButtonHT, 0, 0)
        Me.TableLayoutPanel27.Controls.Add(Me.TextBox12T, 0, 0)
        Me.TableLayoutPanel27.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel27.Location = New System.Drawing.Point(2, 77)
        Me.TableLayoutPanel27.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel27.Name = "TableLayoutPanel27"
        Me.TableLayoutPanel27.RowCount = 1
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel27.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel27.TabIndex = 14
        '
        'TextBox12T
        '
        Me.TextBox12T.BackColor = System.Drawing.Color.White
        Me.TextBox12T.ContextMenuStrip = Me.ContextMenuStrip4
        Me.TextBox12T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox12T.Location = New System.Drawing.Point(1, 1)
        Me.TextBox12T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox12T.Name = "TextBox12T"
        Me.TextBox12T.Size = New System.Drawing.Size(244, 25)
        Me.TextBox12T.TabIndex = 1
        Me.TextBox12T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem6})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(138, 26)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem6.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem6.Image = CType(resources.GetObject("ToolStripMenuItem6.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(137, 22)
        Me.ToolStripMenuItem6.Text = "Добавить - "
        '
        'TableLayoutPanel26
        '
        Me.TableLayoutPanel26.ColumnCount = 1
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel26.Controls.Add(Me.Label10T, 0, 0)
        Me.TableLayoutPanel26.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel26.Location = New System.Drawing.Point(2, 53)
        Me.TableLayoutPanel26.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.TableLayoutPanel26.RowCount = 1
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.Size = New System.Drawing.Size(274, 24)
        Me.TableLayoutPanel26.TabIndex = 13
        '
        'Label10T
        '
        Me.Label10T.AutoSize = True
        Me.Label10T.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label10T.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10T.ForeColor = System.Drawing.Color.Black
        Me.Label10T.Location = New System.Drawing.Point(1, 1)
        Me.Label10T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label10T.Name = "Label10T"
        Me.Label10T.Size = New System.Drawing.Size(166, 22)
        Me.Label10T.TabIndex = 8
        Me.Label10T.Text = "Выноска трубного блока:"
        Me.Label10T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel25
        '
        Me.TableLayoutPanel25.ColumnCount = 2
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 90.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel25.Controls.Add(Me.Button7T, 1, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.TextBox10T, 0, 0)
        Me.TableLayoutPanel25.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel25.Location = New System.Drawing.Point(2, 26)
        Me.TableLayoutPanel25.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.TableLayoutPanel25.RowCount = 1
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel25.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel25.TabIndex = 9
        '
        'TextBox10T
        '
        Me.TextBox10T.BackColor = System.Drawing.Color.White
        Me.TextBox10T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox10T.Location = New System.Drawing.Point(1, 1)
        Me.TextBox10T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox10T.Name = "TextBox10T"
        Me.TextBox10T.ReadOnly = True
        Me.TextBox10T.Size = New System.Drawing.Size(244, 25)
        Me.TextBox10T.TabIndex = 1
        Me.TextBox10T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel24
        '
        Me.TableLayoutPanel24.ColumnCount = 1
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.Label9T, 0, 0)
        Me.TableLayoutPanel24.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(2, 1)
        Me.TableLayoutPanel24.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(274, 25)
        Me.TableLayoutPanel24.TabIndex = 1
        '
        'Label9T
        '
        Me.Label9T.AutoSize = True
        Me.Label9T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9T.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9T.ForeColor = System.Drawing.Color.Black
        Me.Label9T.Location = New System.Drawing.Point(1, 1)
        Me.Label9T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label9T.Name = "Label9T"
        Me.Label9T.Size = New System.Drawing.Size(272, 23)
        Me.Label9T.TabIndex = 3
        Me.Label9T.Text = "Имя кабельной линии/трассы:"
        Me.Label9T.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage5.Controls.Add(Me.TextBox28)
        Me.TabPage5.Controls.Add(Me.TextBox44)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel45)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel38)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel39)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel40)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel41)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel44)
        Me.TabPage5.Controls.Add(Me.GroupBox12)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel36)
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel35)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.TabPage5.Size = New System.Drawing.Size(282, 420)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "ГНБ"
        '
        'TextBox28
        '
        Me.TextBox28.BackColor = System.Drawing.Color.White
        Me.TextBox28.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox28.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox28.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28.ForeColor = System.Drawing.Color.Black
        Me.TextBox28.Location = New System.Drawing.Point(2, 375)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(274, 22)
        Me.TextBox28.TabIndex = 86
        Me.TextBox28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.ShowImageMargin = False
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(36, 4)
        '
        'TextBox44
        '
        Me.TextBox44.BackColor = System.Drawing.Color.White
        Me.TextBox44.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox44.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox44.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox44.ForeColor = System.Drawing.Color.Black
        Me.TextBox44.Location = New System.Drawing.Point(2, 353)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(274, 22)
        Me.TextBox44.TabIndex = 85
        Me.TextBox44.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel45
        '
        Me.TableLayoutPanel45.ColumnCount = 2
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 90.0!))
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel45.Controls.Add(Me.ButtonHGV, 1, 0)
        Me.TableLayoutPanel45.Controls.Add(Me.Label55, 0, 0)
        Me.TableLayoutPanel45.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel45.Location = New System.Drawing.Point(2, 328)
        Me.TableLayoutPanel45.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel45.Name = "TableLayoutPanel45"
        Me.TableLayoutPanel45.RowCount = 1
        Me.TableLayoutPanel45.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel45.Size = New System.Drawing.Size(274, 25)
        Me.TableLayoutPanel45.TabIndex = 84
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label55.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.Black
        Me.Label55.Location = New System.Drawing.Point(1, 1)
        Me.Label55.Margin = New System.Windows.Forms.Padding(1)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(210, 23)
        Me.Label55.TabIndex = 81
        Me.Label55.Text = "Выноска закрытого перехода:"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel38
        '
        Me.TableLayoutPanel38.ColumnCount = 3
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel38.Controls.Add(Me.Button10G, 0, 0)
        Me.TableLayoutPanel38.Controls.Add(Me.TextBox16G, 0, 0)
        Me.TableLayoutPanel38.Controls.Add(Me.Label25, 0, 0)
        Me.TableLayoutPanel38.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel38.Location = New System.Drawing.Point(2, 301)
        Me.TableLayoutPanel38.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel38.Name = "TableLayoutPanel38"
        Me.TableLayoutPanel38.RowCount = 1
        Me.TableLayoutPanel38.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel38.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel38.TabIndex = 19
        '
        'TextBox16G
        '
        Me.TextBox16G.BackColor = System.Drawing.Color.White
        Me.TextBox16G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox16G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox16G.ForeColor = System.Drawing.Color.Black
        Me.TextBox16G.Location = New System.Drawing.Point(179, 1)
        Me.TextBox16G.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox16G.Name = "TextBox16G"
        Me.TextBox16G.Size = New System.Drawing.Size(66, 25)
        Me.TextBox16G.TabIndex = 6
        Me.TextBox16G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label25.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(1, 1)
        Me.Label25.Margin = New System.Windows.Forms.Padding(1)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(154, 25)
        Me.Label25.TabIndex = 14
        Me.Label25.Text = "Проектные отметки, м:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel39
        '
        Me.TableLayoutPanel39.ColumnCount = 3
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel39.Controls.Add(Me.Button9G, 0, 0)
        Me.TableLayoutPanel39.Controls.Add(Me.TextBox15G, 0, 0)
        Me.TableLayoutPanel39.Controls.Add(Me.Label26, 0, 0)
        Me.TableLayoutPanel39.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel39.Location = New System.Drawing.Point(2, 274)
        Me.TableLayoutPanel39.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel39.Name = "TableLayoutPanel39"
        Me.TableLayoutPanel39.RowCount = 1
        Me.TableLayoutPanel39.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel39.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel39.TabIndex = 18
        '
        'TextBox15G
        '
        Me.TextBox15G.BackColor = System.Drawing.Color.White
        Me.TextBox15G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox15G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox15G.ForeColor = System.Drawing.Color.Black
        Me.TextBox15G.Location = New System.Drawing.Point(179, 1)
        Me.TextBox15G.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox15G.Name = "TextBox15G"
        Me.TextBox15G.Size = New System.Drawing.Size(66, 25)
        Me.TextBox15G.TabIndex = 5
        Me.TextBox15G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label26.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(1, 1)
        Me.Label26.Margin = New System.Windows.Forms.Padding(1)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(125, 25)
        Me.Label26.TabIndex = 12
        Me.Label26.Text = "Отметка земли, м:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel40
        '
        Me.TableLayoutPanel40.ColumnCount = 2
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel40.Controls.Add(Me.TextBox14G, 0, 0)
        Me.TableLayoutPanel40.Controls.Add(Me.Label27, 0, 0)
        Me.TableLayoutPanel40.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel40.Location = New System.Drawing.Point(2, 247)
        Me.TableLayoutPanel40.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel40.Name = "TableLayoutPanel40"
        Me.TableLayoutPanel40.RowCount = 1
        Me.TableLayoutPanel40.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel40.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel40.TabIndex = 17
        '
        'TextBox14G
        '
        Me.TextBox14G.BackColor = System.Drawing.Color.White
        Me.TextBox14G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox14G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox14G.ForeColor = System.Drawing.Color.Black
        Me.TextBox14G.Location = New System.Drawing.Point(179, 1)
        Me.TextBox14G.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox14G.Name = "TextBox14G"
        Me.TextBox14G.Size = New System.Drawing.Size(94, 25)
        Me.TextBox14G.TabIndex = 4
        Me.TextBox14G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label27.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(1, 1)
        Me.Label27.Margin = New System.Windows.Forms.Padding(1)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(161, 25)
        Me.Label27.TabIndex = 8
        Me.Label27.Text = "Длина установленная, м:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel41
        '
        Me.TableLayoutPanel41.ColumnCount = 2
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel41.Controls.Add(Me.TextBox13G, 0, 0)
        Me.TableLayoutPanel41.Controls.Add(Me.Label28, 0, 0)
        Me.TableLayoutPanel41.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel41.Location = New System.Drawing.Point(2, 220)
        Me.TableLayoutPanel41.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel41.Name = "TableLayoutPanel41"
        Me.TableLayoutPanel41.RowCount = 1
        Me.TableLayoutPanel41.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel41.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel41.TabIndex = 16
        '
        'TextBox13G
        '
        Me.TextBox13G.BackColor = System.Drawing.Color.White
        Me.TextBox13G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox13G.Enabled = False
        Me.TextBox13G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox13G.ForeColor = System.Drawing.Color.Black
        Me.TextBox13G.Location = New System.Drawing.Point(179, 1)
        Me.TextBox13G.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox13G.Name = "TextBox13G"
        Me.TextBox13G.Size = New System.Drawing.Size(94, 25)
        Me.TextBox13G.TabIndex = 3
        Me.TextBox13G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label28.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(1, 1)
        Me.Label28.Margin = New System.Windows.Forms.Padding(1)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(145, 25)
        Me.Label28.TabIndex = 8
        Me.Label28.Text = "Длина КЛ по плану, м:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel44
        '
        Me.TableLayoutPanel44.ColumnCount = 4
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel44.Controls.Add(Me.Button1G, 0, 0)
        Me.TableLayoutPanel44.Controls.Add(Me.Label29, 0, 0)
        Me.TableLayoutPanel44.Controls.Add(Me.ButtonHG, 3, 0)
        Me.TableLayoutPanel44.Controls.Add(Me.TextBox12G, 2, 0)
        Me.TableLayoutPanel44.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel44.Location = New System.Drawing.Point(2, 193)
        Me.TableLayoutPanel44.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel44.Name = "TableLayoutPanel44"
        Me.TableLayoutPanel44.RowCount = 1
        Me.TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel44.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel44.TabIndex = 15
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label29.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(1, 1)
        Me.Label29.Margin = New System.Windows.Forms.Padding(1)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(117, 25)
        Me.Label29.TabIndex = 6
        Me.Label29.Text = "Номер точки КЛ:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox12G
        '
        Me.TextBox12G.BackColor = System.Drawing.Color.White
        Me.TextBox12G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox12G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox12G.ForeColor = System.Drawing.Color.Black
        Me.TextBox12G.Location = New System.Drawing.Point(178, 1)
        Me.TextBox12G.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox12G.Name = "TextBox12G"
        Me.TextBox12G.Size = New System.Drawing.Size(66, 25)
        Me.TextBox12G.TabIndex = 2
        Me.TextBox12G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox12.Controls.Add(Me.TableLayoutPanel37)
        Me.GroupBox12.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox12.Location = New System.Drawing.Point(2, 53)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox12.Size = New System.Drawing.Size(274, 140)
        Me.GroupBox12.TabIndex = DISTANCE
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Параметры отображения трассы:"
        '
        'TableLayoutPanel37
        '
        Me.TableLayoutPanel37.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.TableLayoutPanel37.ColumnCount = 4
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel37.Controls.Add(Me.TextBox8GS, 3, 0)
        Me.TableLayoutPanel37.Controls.Add(Me.TextBox7GS, 2, 0)
        Me.TableLayoutPanel37.Controls.Add(Me.TextBox6GS, 1, 0)
        Me.TableLayoutPanel37.Controls.Add(Me.Label23, 0, 0)
        Me.TableLayoutPanel37.Controls.Add(Me.CheckBox2GS, 2, 2)
        Me.TableLayoutPanel37.Controls.Add(Me.PictureBox2G, 1, 1)
        Me.TableLayoutPanel37.Controls.Add(Me.TableLayoutPanel42, 1, 2)
        Me.TableLayoutPanel37.Controls.Add(Me.TableLayoutPanel43, 3, 2)
        Me.TableLayoutPanel37.Controls.Add(Me.Label24, 0, 2)
        Me.TableLayoutPanel37.Controls.Add(Me.PictureBox1G, 2, 1)
        Me.TableLayoutPanel37.Controls.Add(Me.PictureBox3G, 3, 1)
        Me.TableLayoutPanel37.Controls.Add(Me.Button7, 0, 1)
        Me.TableLayoutPanel37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel37.Location = New System.Drawing.Point(3, 18)
        Me.TableLayoutPanel37.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel37.Name = "TableLayoutPanel37"
        Me.TableLayoutPanel37.RowCount = 3
        Me.TableLayoutPanel37.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel37.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel37.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel37.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel37.Size = New System.Drawing.Size(268, 119)
        Me.TableLayoutPanel37.TabIndex = 0
        '
        'TextBox8GS
        '
        Me.TextBox8GS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox8GS.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox8GS.Location = New System.Drawing.Point(205, 2)
        Me.TextBox8GS.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.TextBox8GS.Name = "TextBox8GS"
        Me.TextBox8GS.Size = New System.Drawing.Size(56, 25)
        Me.TextBox8GS.TabIndex = 14
        Me.TextBox8GS.Text = "720"
        Me.TextBox8GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox7GS
        '
        Me.TextBox7GS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox7GS.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox7GS.Location = New System.Drawing.Point(139, 2)
        Me.TextBox7GS.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.TextBox7GS.Name = "TextBox7GS"
        Me.TextBox7GS.Size = New System.Drawing.Size(54, 25)
        Me.TextBox7GS.TabIndex = 13
        Me.TextBox7GS.Text = "720"
        Me.TextBox7GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox6GS
        '
        Me.TextBox6GS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox6GS.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox6GS.Location = New System.Drawing.Point(73, 2)
        Me.TextBox6GS.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.TextBox6GS.Name = "TextBox6GS"
        Me.TextBox6GS.Size = New System.Drawing.Size(54, 25)
        Me.TextBox6GS.TabIndex = 11
        Me.TextBox6GS.Text = "720"
        Me.TextBox6GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label23.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label23.Location = New System.Drawing.Point(5, 5)
        Me.Label23.Margin = New System.Windows.Forms.Padding(3)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 21)
        Me.Label23.TabIndex = 11
        Me.Label23.Text = "D, мм"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox2G
        '
        Me.PictureBox2G.BackgroundImage = CType(resources.GetObject("PictureBox2G.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2G.Location = New System.Drawing.Point(69, 32)
        Me.PictureBox2G.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox2G.Name = "PictureBox2G"
        Me.PictureBox2G.Size = New System.Drawing.Size(62, 53)
        Me.PictureBox2G.TabIndex = DISTANCE
        Me.PictureBox2G.TabStop = False
        '
        'TableLayoutPanel42
        '
        Me.TableLayoutPanel42.ColumnCount = 2
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel42.Controls.Add(Me.TextBox4GS, 0, 0)
        Me.TableLayoutPanel42.Controls.Add(Me.CheckBox1GS, 0, 0)
        Me.TableLayoutPanel42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel42.Location = New System.Drawing.Point(68, 88)
        Me.TableLayoutPanel42.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel42.Name = "TableLayoutPanel42"
        Me.TableLayoutPanel42.RowCount = 1
        Me.TableLayoutPanel42.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel42.Size = New System.Drawing.Size(64, 29)
        Me.TableLayoutPanel42.TabIndex = 5
        '
        'TextBox4GS
        '
        Me.TextBox4GS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox4GS.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox4GS.Location = New System.Drawing.Point(26, 1)
        Me.TextBox4GS.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox4GS.Name = "TextBox4GS"
        Me.TextBox4GS.Size = New System.Drawing.Size(37, 25)
        Me.TextBox4GS.TabIndex = 7
        Me.TextBox4GS.Text = "3"
        Me.TextBox4GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel43
        '
        Me.TableLayoutPanel43.ColumnCount = 2
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel43.Controls.Add(Me.CheckBox3GS, 1, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.TextBox5GS, 0, 0)
        Me.TableLayoutPanel43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel43.Location = New System.Drawing.Point(200, 88)
        Me.TableLayoutPanel43.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel43.Name = "TableLayoutPanel43"
        Me.TableLayoutPanel43.RowCount = 1
        Me.TableLayoutPanel43.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel43.Size = New System.Drawing.Size(66, 29)
        Me.TableLayoutPanel43.TabIndex = 6
        '
        'TextBox5GS
        '
        Me.TextBox5GS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox5GS.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox5GS.Location = New System.Drawing.Point(1, 1)
        Me.TextBox5GS.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox5GS.Name = "TextBox5GS"
        Me.TextBox5GS.Size = New System.Drawing.Size(37, 25)
        Me.TextBox5GS.TabIndex = 8
        Me.TextBox5GS.Text = "3"
        Me.TextBox5GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label24.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label24.Location = New System.Drawing.Point(5, 91)
        Me.Label24.Margin = New System.Windows.Forms.Padding(3)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 23)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Прокол"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1G
        '
        Me.PictureBox1G.BackgroundImage = CType(resources.GetObject("PictureBox1G.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1G.Location = New System.Drawing.Point(135, 32)
        Me.PictureBox1G.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox1G.Name = "PictureBox1G"
        Me.PictureBox1G.Size = New System.Drawing.Size(62, 53)
        Me.PictureBox1G.TabIndex = 9
        Me.PictureBox1G.TabStop = False
        '
        'PictureBox3G
        '
        Me.PictureBox3G.BackgroundImage = CType(resources.GetObject("PictureBox3G.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3G.Location = New System.Drawing.Point(201, 32)
        Me.PictureBox3G.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox3G.Name = "PictureBox3G"
        Me.PictureBox3G.Size = New System.Drawing.Size(64, 53)
        Me.PictureBox3G.TabIndex = 11
        Me.PictureBox3G.TabStop = False
        '
        'TableLayoutPanel36
        '
        Me.TableLayoutPanel36.ColumnCount = 2
        Me.TableLayoutPanel36.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 90.0!))
        Me.TableLayoutPanel36.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel36.Controls.Add(Me.Button3G, 1, 0)
        Me.TableLayoutPanel36.Controls.Add(Me.TextBox10G, 0, 0)
        Me.TableLayoutPanel36.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel36.Location = New System.Drawing.Point(2, 26)
        Me.TableLayoutPanel36.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel36.Name = "TableLayoutPanel36"
        Me.TableLayoutPanel36.RowCount = 1
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel36.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel36.TabIndex = 9
        '
        'TextBox10G
        '
        Me.TextBox10G.BackColor = System.Drawing.Color.White
        Me.TextBox10G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox10G.Location = New System.Drawing.Point(1, 1)
        Me.TextBox10G.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox10G.Name = "TextBox10G"
        Me.TextBox10G.ReadOnly = True
        Me.TextBox10G.Size = New System.Drawing.Size(244, 25)
        Me.TextBox10G.TabIndex = 1
        Me.TextBox10G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel35
        '
        Me.TableLayoutPanel35.ColumnCount = 1
        Me.TableLayoutPanel35.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel35.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel35.Controls.Add(Me.Label9G, 0, 0)
        Me.TableLayoutPanel35.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel35.Location = New System.Drawing.Point(2, 1)
        Me.TableLayoutPanel35.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel35.Name = "TableLayoutPanel35"
        Me.TableLayoutPanel35.RowCount = 1
        Me.TableLayoutPanel35.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel35.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel35.Size = New System.Drawing.Size(274, 25)
        Me.TableLayoutPanel35.TabIndex = 1
        '
        'Label9G
        '
        Me.Label9G.AutoSize = True
        Me.Label9G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9G.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9G.ForeColor = System.Drawing.Color.Black
        Me.Label9G.Location = New System.Drawing.Point(1, 1)
        Me.Label9G.Margin = New System.Windows.Forms.Padding(1)
        Me.Label9G.Name = "Label9G"
        Me.Label9G.Size = New System.Drawing.Size(272, 23)
        Me.Label9G.TabIndex = 3
        Me.Label9G.Text = "Имя кабельной линии/трассы:"
        Me.Label9G.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage6.Controls.Add(Me.GroupBox2)
        Me.TabPage6.Controls.Add(Me.ToolStrip4)
        Me.TabPage6.Controls.Add(Me.GroupBox1)
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel51)
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel50)
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel53)
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel52)
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel49)
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel48)
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel47)
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel46)
        Me.TabPage6.Location = New System.Drawing.Point(4, 26)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(2, 1, 2, 0)
        Me.TabPage6.Size = New System.Drawing.Size(282, 416)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "ВЛ"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TabControl3)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(2, 298)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(1, 0, 1, 2)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(274, 86)
        Me.GroupBox2.TabIndex = 63
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Электрические параметры"
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Controls.Add(Me.TabPage10)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Location = New System.Drawing.Point(1, 18)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(272, 66)
        Me.TabControl3.TabIndex = 16
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage9.Controls.Add(Me.DataGridView4)
        Me.TabPage9.Location = New System.Drawing.Point(4, 26)
        Me.TabPage9.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(264, 36)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "Нагрузка на опоре"
        '
        'DataGridView4
        '
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.AllowUserToResizeRows = False
        Me.DataGridView4.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    End Sub
End Class
