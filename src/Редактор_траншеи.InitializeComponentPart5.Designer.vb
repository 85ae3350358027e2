Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'ПРИМЕЧАНИЕ: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer4U)
        Me.SplitContainer4.Panel1MinSize = 290
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer4.Panel2.Controls.Add(Me.DataGridView2U)
        Me.SplitContainer4.Panel2MinSize = 140
        Me.SplitContainer4.Size = New System.Drawing.Size(1066, 637)
        Me.SplitContainer4.SplitterDistance = 290
        Me.SplitContainer4.SplitterWidth = 3
        Me.SplitContainer4.TabIndex = 1
        '
        'SplitContainer4U
        '
        Me.SplitContainer4U.BackColor = System.Drawing.Color.White
        Me.SplitContainer4U.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer4U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4U.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer4U.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4U.Name = "SplitContainer4U"
        '
        'SplitContainer4U.Panel1
        '
        Me.SplitContainer4U.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer4U.Panel1.Controls.Add(Me.Label23)
        Me.SplitContainer4U.Panel1.Controls.Add(Me.GroupBox2U)
        Me.SplitContainer4U.Panel1.Controls.Add(Me.Button13U)
        Me.SplitContainer4U.Panel1.Controls.Add(Me.Button2U)
        Me.SplitContainer4U.Panel1.Controls.Add(Me.Button3U)
        Me.SplitContainer4U.Panel1.Controls.Add(Me.ComboBox1U)
        Me.SplitContainer4U.Panel1.Controls.Add(Me.Button4U)
        Me.SplitContainer4U.Panel1.Controls.Add(Me.Button1U)
        Me.SplitContainer4U.Panel1MinSize = 500
        '
        'SplitContainer4U.Panel2
        '
        Me.SplitContainer4U.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer4U.Panel2.Controls.Add(Me.SplitContainer3U)
        Me.SplitContainer4U.Panel2MinSize = 500
        Me.SplitContainer4U.Size = New System.Drawing.Size(1066, 290)
        Me.SplitContainer4U.SplitterDistance = 548
        Me.SplitContainer4U.SplitterWidth = 3
        Me.SplitContainer4U.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(3, 3)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 19)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "Название:"
        '
        'GroupBox2U
        '
        Me.GroupBox2U.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2U.Controls.Add(Me.TextBox7U)
        Me.GroupBox2U.Controls.Add(Me.Label13U)
        Me.GroupBox2U.Controls.Add(Me.Button15U)
        Me.GroupBox2U.Controls.Add(Me.ComboBox7U)
        Me.GroupBox2U.Controls.Add(Me.Label12U)
        Me.GroupBox2U.Controls.Add(Me.Button14U)
        Me.GroupBox2U.Controls.Add(Me.TextBox6U)
        Me.GroupBox2U.Controls.Add(Me.Label11U)
        Me.GroupBox2U.Controls.Add(Me.Button9U)
        Me.GroupBox2U.Controls.Add(Me.ComboBox6U)
        Me.GroupBox2U.Controls.Add(Me.Label10U)
        Me.GroupBox2U.Controls.Add(Me.TextBox5U)
        Me.GroupBox2U.Controls.Add(Me.Button8U)
        Me.GroupBox2U.Controls.Add(Me.Label9U)
        Me.GroupBox2U.Controls.Add(Me.ComboBox5U)
        Me.GroupBox2U.Controls.Add(Me.Label8U)
        Me.GroupBox2U.Controls.Add(Me.TextBox4U)
        Me.GroupBox2U.Controls.Add(Me.Label7U)
        Me.GroupBox2U.Controls.Add(Me.Button7U)
        Me.GroupBox2U.Controls.Add(Me.ComboBox4U)
        Me.GroupBox2U.Controls.Add(Me.Label6U)
        Me.GroupBox2U.ForeColor = System.Drawing.Color.White
        Me.GroupBox2U.Location = New System.Drawing.Point(3, 27)
        Me.GroupBox2U.Name = "GroupBox2U"
        Me.GroupBox2U.Size = New System.Drawing.Size(538, 184)
        Me.GroupBox2U.TabIndex = 123
        Me.GroupBox2U.TabStop = False
        Me.GroupBox2U.Text = "Добавить к муфте:"
        '
        'TextBox7U
        '
        Me.TextBox7U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox7U.BackColor = System.Drawing.Color.White
        Me.TextBox7U.ForeColor = System.Drawing.Color.Black
        Me.TextBox7U.Location = New System.Drawing.Point(438, 50)
        Me.TextBox7U.Name = "TextBox7U"
        Me.TextBox7U.Size = New System.Drawing.Size(60, 26)
        Me.TextBox7U.TabIndex = 146
        Me.TextBox7U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13U
        '
        Me.Label13U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13U.AutoSize = True
        Me.Label13U.ForeColor = System.Drawing.Color.White
        Me.Label13U.Location = New System.Drawing.Point(376, 54)
        Me.Label13U.Name = "Label13U"
        Me.Label13U.Size = New System.Drawing.Size(53, 19)
        Me.Label13U.TabIndex = 145
        Me.Label13U.Text = "N, шт.:"
        '
        'Button15U
        '
        Me.Button15U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button15U.BackgroundImage = CType(resources.GetObject("Button15U.BackgroundImage"), System.Drawing.Image)
        Me.Button15U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button15U.Location = New System.Drawing.Point(504, 50)
        Me.Button15U.Name = "Button15U"
        Me.Button15U.Size = New System.Drawing.Size(27, 27)
        Me.Button15U.TabIndex = 144
        Me.ToolTip1.SetToolTip(Me.Button15U, "Добавить муфту!")
        Me.Button15U.UseVisualStyleBackColor = True
        '
        'ComboBox7U
        '
        Me.ComboBox7U.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox7U.BackColor = System.Drawing.Color.White
        Me.ComboBox7U.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7U.ForeColor = System.Drawing.Color.Black
        Me.ComboBox7U.FormattingEnabled = True
        Me.ComboBox7U.Location = New System.Drawing.Point(70, 50)
        Me.ComboBox7U.Name = "ComboBox7U"
        Me.ComboBox7U.Size = New System.Drawing.Size(301, 27)
        Me.ComboBox7U.TabIndex = 143
        '
        'Label12U
        '
        Me.Label12U.AutoSize = True
        Me.Label12U.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12U.ForeColor = System.Drawing.Color.White
        Me.Label12U.Location = New System.Drawing.Point(5, 52)
        Me.Label12U.Name = "Label12U"
        Me.Label12U.Size = New System.Drawing.Size(56, 19)
        Me.Label12U.TabIndex = 142
        Me.Label12U.Text = "Муфта:"
        '
        'Button14U
        '
        Me.Button14U.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button14U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button14U.ForeColor = System.Drawing.Color.Black
        Me.Button14U.Image = CType(resources.GetObject("Button14U.Image"), System.Drawing.Image)
        Me.Button14U.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button14U.Location = New System.Drawing.Point(6, 144)
        Me.Button14U.Name = "Button14U"
        Me.Button14U.Size = New System.Drawing.Size(525, 30)
        Me.Button14U.TabIndex = 141
        Me.Button14U.Text = "Добавить остальное"
        Me.ToolTip1.SetToolTip(Me.Button14U, "Добавить позицию из базы данных")
        Me.Button14U.UseVisualStyleBackColor = True
        '
        'TextBox6U
        '
        Me.TextBox6U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox6U.BackColor = System.Drawing.Color.White
        Me.TextBox6U.ForeColor = System.Drawing.Color.Black
        Me.TextBox6U.Location = New System.Drawing.Point(438, 110)
        Me.TextBox6U.Name = "TextBox6U"
        Me.TextBox6U.Size = New System.Drawing.Size(60, 26)
        Me.TextBox6U.TabIndex = 132
        Me.TextBox6U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11U
        '
        Me.Label11U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11U.AutoSize = True
        Me.Label11U.ForeColor = System.Drawing.Color.White
        Me.Label11U.Location = New System.Drawing.Point(376, 114)
        Me.Label11U.Name = "Label11U"
        Me.Label11U.Size = New System.Drawing.Size(53, 19)
        Me.Label11U.TabIndex = 131
        Me.Label11U.Text = "N, шт.:"
        '
        'Button9U
        '
        Me.Button9U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9U.BackgroundImage = CType(resources.GetObject("Button9U.BackgroundImage"), System.Drawing.Image)
        Me.Button9U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button9U.Location = New System.Drawing.Point(504, 110)
        Me.Button9U.Name = "Button9U"
        Me.Button9U.Size = New System.Drawing.Size(27, 27)
        Me.Button9U.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.Button9U, "Добавить плиту!")
        Me.Button9U.UseVisualStyleBackColor = True
        '
        'ComboBox6U
        '
        Me.ComboBox6U.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox6U.BackColor = System.Drawing.Color.White
        Me.ComboBox6U.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6U.ForeColor = System.Drawing.Color.Black
        Me.ComboBox6U.FormattingEnabled = True
        Me.ComboBox6U.Location = New System.Drawing.Point(70, 110)
        Me.ComboBox6U.Name = "ComboBox6U"
        Me.ComboBox6U.Size = New System.Drawing.Size(301, 27)
        Me.ComboBox6U.Sorted = True
        Me.ComboBox6U.TabIndex = 129
        '
        'Label10U
        '
        Me.Label10U.AutoSize = True
        Me.Label10U.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10U.ForeColor = System.Drawing.Color.White
        Me.Label10U.Location = New System.Drawing.Point(5, 113)
        Me.Label10U.Name = "Label10U"
        Me.Label10U.Size = New System.Drawing.Size(54, 19)
        Me.Label10U.TabIndex = 128
        Me.Label10U.Text = "Плита:"
        '
        'TextBox5U
        '
        Me.TextBox5U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox5U.BackColor = System.Drawing.Color.White
        Me.TextBox5U.ForeColor = System.Drawing.Color.Black
        Me.TextBox5U.Location = New System.Drawing.Point(438, 80)
        Me.TextBox5U.Name = "TextBox5U"
        Me.TextBox5U.Size = New System.Drawing.Size(60, 26)
        Me.TextBox5U.TabIndex = 127
        Me.TextBox5U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button8U
        '
        Me.Button8U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8U.BackgroundImage = CType(resources.GetObject("Button8U.BackgroundImage"), System.Drawing.Image)
        Me.Button8U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button8U.Location = New System.Drawing.Point(504, 80)
        Me.Button8U.Name = "Button8U"
        Me.Button8U.Size = New System.Drawing.Size(27, 27)
        Me.Button8U.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.Button8U, "Добавить слой!")
        Me.Button8U.UseVisualStyleBackColor = True
        '
        'Label9U
        '
        Me.Label9U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9U.AutoSize = True
        Me.Label9U.ForeColor = System.Drawing.Color.White
        Me.Label9U.Location = New System.Drawing.Point(376, 83)
        Me.Label9U.Name = "Label9U"
        Me.Label9U.Size = New System.Drawing.Size(47, 19)
        Me.Label9U.TabIndex = 125
        Me.Label9U.Text = "S, м3:"
        '
        'ComboBox5U
        '
        Me.ComboBox5U.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox5U.BackColor = System.Drawing.Color.White
        Me.ComboBox5U.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5U.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5U.FormattingEnabled = True
        Me.ComboBox5U.Location = New System.Drawing.Point(70, 80)
        Me.ComboBox5U.Name = "ComboBox5U"
        Me.ComboBox5U.Size = New System.Drawing.Size(301, 27)
        Me.ComboBox5U.Sorted = True
        Me.ComboBox5U.TabIndex = 124
        '
        'Label8U
        '
        Me.Label8U.AutoSize = True
        Me.Label8U.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8U.ForeColor = System.Drawing.Color.White
        Me.Label8U.Location = New System.Drawing.Point(5, 83)
        Me.Label8U.Name = "Label8U"
        Me.Label8U.Size = New System.Drawing.Size(48, 19)
        Me.Label8U.TabIndex = 123
        Me.Label8U.Text = "Слой:"
        '
        'TextBox4U
        '
        Me.TextBox4U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox4U.BackColor = System.Drawing.Color.White
        Me.TextBox4U.ForeColor = System.Drawing.Color.Black
        Me.TextBox4U.Location = New System.Drawing.Point(438, 20)
        Me.TextBox4U.Name = "TextBox4U"
        Me.TextBox4U.Size = New System.Drawing.Size(60, 26)
        Me.TextBox4U.TabIndex = 122
        Me.TextBox4U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7U
        '
        Me.Label7U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7U.AutoSize = True
        Me.Label7U.ForeColor = System.Drawing.Color.White
        Me.Label7U.Location = New System.Drawing.Point(376, 24)
        Me.Label7U.Name = "Label7U"
        Me.Label7U.Size = New System.Drawing.Size(53, 19)
        Me.Label7U.TabIndex = 121
        Me.Label7U.Text = "N, шт.:"
        '
        'Button7U
        '
        Me.Button7U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7U.BackgroundImage = CType(resources.GetObject("Button7U.BackgroundImage"), System.Drawing.Image)
        Me.Button7U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7U.Location = New System.Drawing.Point(504, 20)
        Me.Button7U.Name = "Button7U"
        Me.Button7U.Size = New System.Drawing.Size(27, 27)
        Me.Button7U.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button7U, "Добавить кабель!")
        Me.Button7U.UseVisualStyleBackColor = True
        '
        'ComboBox4U
        '
        Me.ComboBox4U.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox4U.BackColor = System.Drawing.Color.White
        Me.ComboBox4U.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4U.ForeColor = System.Drawing.Color.Black
        Me.ComboBox4U.FormattingEnabled = True
        Me.ComboBox4U.Location = New System.Drawing.Point(70, 20)
        Me.ComboBox4U.Name = "ComboBox4U"
        Me.ComboBox4U.Size = New System.Drawing.Size(301, 27)
        Me.ComboBox4U.TabIndex = 119
        '
        'Label6U
        '
        Me.Label6U.AutoSize = True
        Me.Label6U.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6U.ForeColor = System.Drawing.Color.White
        Me.Label6U.Location = New System.Drawing.Point(5, 22)
        Me.Label6U.Name = "Label6U"
        Me.Label6U.Size = New System.Drawing.Size(60, 19)
        Me.Label6U.TabIndex = 118
        Me.Label6U.Text = "Кабель:"
        '
        'Button13U
        '
        Me.Button13U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button13U.BackgroundImage = CType(resources.GetObject("Button13U.BackgroundImage"), System.Drawing.Image)
        Me.Button13U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button13U.Location = New System.Drawing.Point(514, 0)
        Me.Button13U.Name = "Button13U"
        Me.Button13U.Size = New System.Drawing.Size(27, 27)
        Me.Button13U.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.Button13U, "Первоначальное состояние котлована!")
        Me.Button13U.UseVisualStyleBackColor = True
        '
        'Button2U
        '
        Me.Button2U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2U.BackgroundImage = CType(resources.GetObject("Button2U.BackgroundImage"), System.Drawing.Image)
        Me.Button2U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2U.Location = New System.Drawing.Point(430, 0)
        Me.Button2U.Name = "Button2U"
        Me.Button2U.Size = New System.Drawing.Size(27, 27)
        Me.Button2U.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.Button2U, "Сохранить изменения!")
        Me.Button2U.UseVisualStyleBackColor = True
        '
        'Button3U
        '
        Me.Button3U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3U.BackgroundImage = CType(resources.GetObject("Button3U.BackgroundImage"), System.Drawing.Image)
        Me.Button3U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3U.Location = New System.Drawing.Point(458, 0)
        Me.Button3U.Name = "Button3U"
        Me.Button3U.Size = New System.Drawing.Size(27, 27)
        Me.Button3U.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.Button3U, "Сохранить котлован как!")
        Me.Button3U.UseVisualStyleBackColor = True
        '
        'ComboBox1U
        '
        Me.ComboBox1U.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1U.BackColor = System.Drawing.Color.White
        Me.ComboBox1U.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1U.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1U.FormattingEnabled = True
        Me.ComboBox1U.Location = New System.Drawing.Point(89, 0)
        Me.ComboBox1U.Name = "ComboBox1U"
        Me.ComboBox1U.Size = New System.Drawing.Size(311, 27)
        Me.ComboBox1U.Sorted = True
        Me.ComboBox1U.TabIndex = 117
        '
        'Button4U
        '
        Me.Button4U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4U.BackgroundImage = CType(resources.GetObject("Button4U.BackgroundImage"), System.Drawing.Image)
        Me.Button4U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4U.Location = New System.Drawing.Point(486, 0)
        Me.Button4U.Name = "Button4U"
        Me.Button4U.Size = New System.Drawing.Size(27, 27)
        Me.Button4U.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button4U, "Удалить!")
        Me.Button4U.UseVisualStyleBackColor = True
        '
        'Button1U
        '
        Me.Button1U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1U.BackgroundImage = CType(resources.GetObject("Button1U.BackgroundImage"), System.Drawing.Image)
        Me.Button1U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1U.Location = New System.Drawing.Point(402, 0)
        Me.Button1U.Name = "Button1U"
        Me.Button1U.Size = New System.Drawing.Size(27, 27)
        Me.Button1U.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button1U, "Добавить новый котлован!")
        Me.Button1U.UseVisualStyleBackColor = True
        '
        'SplitContainer3U
        '
        Me.SplitContainer3U.BackColor = System.Drawing.Color.White
        Me.SplitContainer3U.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer3U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3U.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3U.IsSplitterFixed = True
        Me.SplitContainer3U.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3U.Name = "SplitContainer3U"
        '
        'SplitContainer3U.Panel1
        '
        Me.SplitContainer3U.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer3U.Panel1.Controls.Add(Me.GroupBox5)
        Me.SplitContainer3U.Panel1MinSize = 250
        '
        'SplitContainer3U.Panel2
        '
        Me.SplitContainer3U.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer3U.Panel2.Controls.Add(Me.Button18)
        Me.SplitContainer3U.Panel2.Controls.Add(Me.Button12U)
        Me.SplitContainer3U.Panel2.Controls.Add(Me.Button11U)
        Me.SplitContainer3U.Panel2.Controls.Add(Me.Button10U)
        Me.SplitContainer3U.Panel2.Controls.Add(Me.PictureBox1U)
        Me.SplitContainer3U.Size = New System.Drawing.Size(515, 290)
        Me.SplitContainer3U.SplitterDistance = 250
        Me.SplitContainer3U.TabIndex = 3
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Green
        Me.GroupBox5.Controls.Add(Me.TextBox27U)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.TextBox26U)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.TextBox25U)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.TextBox24U)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.TextBox21U)
        Me.GroupBox5.Controls.Add(Me.TextBox23U)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Controls.Add(Me.CheckBox1U)
        Me.GroupBox5.Controls.Add(Me.TextBox22U)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.TextBox20U)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.White
        Me.GroupBox5.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(246, 286)
        Me.GroupBox5.TabIndex = 119
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Параметры для построения муфты:"
        '
        'TextBox27U
        '
        Me.TextBox27U.BackColor = System.Drawing.Color.White
        Me.TextBox27U.ContextMenuStrip = Me.ContextMenuStrip5
        Me.TextBox27U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox27U.ForeColor = System.Drawing.Color.Black
        Me.TextBox27U.Location = New System.Drawing.Point(146, 254)
        Me.TextBox27U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox27U.Name = "TextBox27U"
        Me.TextBox27U.Size = New System.Drawing.Size(100, 22)
        Me.TextBox27U.TabIndex = 144
        Me.TextBox27U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Location = New System.Drawing.Point(119, 260)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(11, 15)
        Me.Label29.TabIndex = 143
        Me.Label29.Text = "/"
        '
        'TextBox26U
        '
        Me.TextBox26U.BackColor = System.Drawing.Color.White
        Me.TextBox26U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox26U.ForeColor = System.Drawing.Color.Black
        Me.TextBox26U.Location = New System.Drawing.Point(3, 254)
        Me.TextBox26U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox26U.Name = "TextBox26U"
        Me.TextBox26U.Size = New System.Drawing.Size(100, 22)
        Me.TextBox26U.TabIndex = 142
        Me.TextBox26U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.White
        Me.Label28.Location = New System.Drawing.Point(3, 239)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(197, 15)
        Me.Label28.TabIndex = 141
        Me.Label28.Text = "Высота / длина плит в профиле, м:"
        '
        'TextBox25U
        '
        Me.TextBox25U.BackColor = System.Drawing.Color.White
        Me.TextBox25U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox25U.ForeColor = System.Drawing.Color.Black
        Me.TextBox25U.Location = New System.Drawing.Point(3, 214)
        Me.TextBox25U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox25U.Name = "TextBox25U"
        Me.TextBox25U.Size = New System.Drawing.Size(100, 22)
        Me.TextBox25U.TabIndex = 140
        Me.TextBox25U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(3, 199)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(169, 15)
        Me.Label27.TabIndex = 139
        Me.Label27.Text = "Высота муфты в профиле, м:"
        '
        'TextBox24U
        '
        Me.TextBox24U.BackColor = System.Drawing.Color.White
        Me.TextBox24U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox24U.ForeColor = System.Drawing.Color.Black
        Me.TextBox24U.Location = New System.Drawing.Point(3, 174)
        Me.TextBox24U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox24U.Name = "TextBox24U"
        Me.TextBox24U.Size = New System.Drawing.Size(100, 22)
        Me.TextBox24U.TabIndex = 138
        Me.TextBox24U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(119, 38)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(11, 15)
        Me.Label26.TabIndex = 137
        Me.Label26.Text = "/"
        '
        'TextBox21U
        '
        Me.TextBox21U.BackColor = System.Drawing.Color.White
        Me.TextBox21U.ContextMenuStrip = Me.ContextMenuStrip5
        Me.TextBox21U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox21U.ForeColor = System.Drawing.Color.Black
        Me.TextBox21U.Location = New System.Drawing.Point(146, 33)
        Me.TextBox21U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox21U.Name = "TextBox21U"
        Me.TextBox21U.Size = New System.Drawing.Size(100, 22)
        Me.TextBox21U.TabIndex = 136
        Me.TextBox21U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox23U
        '
        Me.TextBox23U.BackColor = System.Drawing.Color.White
        Me.TextBox23U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox23U.ForeColor = System.Drawing.Color.Black
        Me.TextBox23U.Location = New System.Drawing.Point(3, 134)
        Me.TextBox23U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox23U.Name = "TextBox23U"
        Me.TextBox23U.Size = New System.Drawing.Size(100, 22)
        Me.TextBox23U.TabIndex = 135
        Me.TextBox23U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(3, 159)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(175, 15)
        Me.Label25.TabIndex = 134
        Me.Label25.Text = "Глубина муфты в профиле, м:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(3, 119)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(167, 15)
        Me.Label24.TabIndex = 132
        Me.Label24.Text = "Выноска муфты (М-, МТ-...):"
        '
        'CheckBox1U
        '
        Me.CheckBox1U.AutoSize = True
        Me.CheckBox1U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox1U.Location = New System.Drawing.Point(3, 98)
        Me.CheckBox1U.Name = "CheckBox1U"
        Me.CheckBox1U.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.CheckBox1U.Size = New System.Drawing.Size(211, 19)
        Me.CheckBox1U.TabIndex = 131
        Me.CheckBox1U.Text = "Наличие колодца транспозиции;"
        Me.CheckBox1U.UseVisualStyleBackColor = True
        '
        'TextBox22U
        '
        Me.TextBox22U.BackColor = System.Drawing.Color.White
        Me.TextBox22U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox22U.ForeColor = System.Drawing.Color.Black
        Me.TextBox22U.Location = New System.Drawing.Point(3, 73)
        Me.TextBox22U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox22U.Name = "TextBox22U"
        Me.TextBox22U.Size = New System.Drawing.Size(100, 22)
        Me.TextBox22U.TabIndex = 130
        Me.TextBox22U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Location = New System.Drawing.Point(3, 58)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(230, 15)
        Me.Label30.TabIndex = 129
        Me.Label30.Text = "Длина синусоиды (с одной стороны), м:"
        '
        'TextBox20U
        '
        Me.TextBox20U.BackColor = System.Drawing.Color.White
        Me.TextBox20U.ContextMenuStrip = Me.ContextMenuStrip5
        Me.TextBox20U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox20U.ForeColor = System.Drawing.Color.Black
        Me.TextBox20U.Location = New System.Drawing.Point(3, 33)
        Me.TextBox20U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox20U.Name = "TextBox20U"
        Me.TextBox20U.Size = New System.Drawing.Size(100, 22)
        Me.TextBox20U.TabIndex = 124
        Me.TextBox20U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label32.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(3, 18)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(216, 15)
        Me.Label32.TabIndex = 123
        Me.Label32.Text = "Длина / ширина котлована в плане, м:"
        '
        'Button18
        '
        Me.Button18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button18.BackColor = System.Drawing.Color.White
        Me.Button18.BackgroundImage = CType(resources.GetObject("Button18.BackgroundImage"), System.Drawing.Image)
        Me.Button18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button18.Location = New System.Drawing.Point(228, 3)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(27, 27)
        Me.Button18.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.Button18, "Открыть чертеж dwg!")
        Me.Button18.UseVisualStyleBackColor = False
        Me.Button18.Visible = False
        '
        'Button12U
        '
        Me.Button12U.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button12U.BackColor = System.Drawing.Color.White
        Me.Button12U.BackgroundImage = CType(resources.GetObject("Button12U.BackgroundImage"), System.Drawing.Image)
        Me.Button12U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12U.Location = New System.Drawing.Point(228, 254)
        Me.Button12U.Name = "Button12U"
        Me.Button12U.Size = New System.Drawing.Size(27, 27)
        Me.Button12U.TabIndex = 118
        Me.Button12U.UseVisualStyleBackColor = False
        '
        'Button11U
        '
        Me.Button11U.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button11U.BackColor = System.Drawing.Color.White
        Me.Button11U.BackgroundImage = CType(resources.GetObject("Button11U.BackgroundImage"), System.Drawing.Image)
        Me.Button11U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11U.Location = New System.Drawing.Point(162, 254)
        Me.Button11U.Name = "Button11U"
        Me.Button11U.Size = New System.Drawing.Size(27, 27)
        Me.Button11U.TabIndex = 117
        Me.ToolTip1.SetToolTip(Me.Button11U, "Добавить/обновить изображение траншеи!")
        Me.Button11U.UseVisualStyleBackColor = False
        '
        'Button10U
        '
        Me.Button10U.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10U.BackColor = System.Drawing.Color.White
        Me.Button10U.BackgroundImage = CType(resources.GetObject("Button10U.BackgroundImage"), System.Drawing.Image)
        Me.Button10U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10U.Location = New System.Drawing.Point(195, 254)
        Me.Button10U.Name = "Button10U"
        Me.Button10U.Size = New System.Drawing.Size(27, 27)
        Me.Button10U.TabIndex = 116
        Me.ToolTip1.SetToolTip(Me.Button10U, "Удалить изображение траншеи!")
        Me.Button10U.UseVisualStyleBackColor = False
        '
        'PictureBox1U
        '
        Me.PictureBox1U.BackColor = System.Drawing.Color.White
        Me.PictureBox1U.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1U.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1U.Name = "PictureBox1U"
        Me.PictureBox1U.Size = New System.Drawing.Size(257, 286)
        Me.PictureBox1U.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1U.TabIndex = 16
        Me.PictureBox1U.TabStop = False
        '
        'DataGridView2U
        '
        Me.DataGridView2U.AllowUserToAddRows = False
        Me.DataGridView2U.AllowUserToDeleteRows = False
        Me.DataGridView2U.AllowUserToResizeRows = False
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.White
        Me.DataGridView2U.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridView2U.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2U.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2U.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2U.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridView2U.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2U.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn47, Me.DataGridViewTextBoxColumn48, Me.DataGridViewCheckBoxColumn5, Me.DataGridViewTextBoxColumn49, Me.DataGridViewTextBoxColumn50, Me.DataGridViewTextBoxColumn51, Me.DataGridViewTextBoxColumn53, Me.DataGridViewCheckBoxColumn6, Me.DataGridViewTextBoxColumn52, Me.DataGridViewImageColumn8, Me.DataGridViewTextBoxColumn54, Me.DataGridViewTextBoxColumn55, Me.Column9, Me.DataGridViewImageColumn9})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2U.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridView2U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2U.EnableHeadersVisualStyles = False
        Me.DataGridView2U.GridColor = System.Drawing.Color.Black
        Me.DataGridView2U.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2U.Name = "DataGridView2U"
        Me.DataGridView2U.RowHeadersVisible = False
        Me.DataGridView2U.RowHeadersWidth = 10
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.White
        Me.DataGridView2U.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridView2U.Size = New System.Drawing.Size(1062, 340)
        Me.DataGridView2U.TabIndex = 116
        '
        'DataGridViewTextBoxColumn47
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn47.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn47.Frozen = True
        Me.DataGridViewTextBoxColumn47.HeaderText = "№"
        Me.DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        Me.DataGridViewTextBoxColumn47.ReadOnly = True
        Me.DataGridViewTextBoxColumn47.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn47.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn47.Width = 40
        '
        'DataGridViewTextBoxColumn48
        '
        Me.DataGridViewTextBoxColumn48.ContextMenuStrip = Me.ContextMenuStrip7
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.NullValue = Nothing
        Me.DataGridViewTextBoxColumn48.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn48.Frozen = True
        Me.DataGridViewTextBoxColumn48.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        Me.DataGridViewTextBoxColumn48.ReadOnly = True
        Me.DataGridViewTextBoxColumn48.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn48.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn48.Width = 250
        '
        'ContextMenuStrip7
        '
        Me.ContextMenuStrip7.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip7.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip7.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn5
        '
        Me.DataGridViewCheckBoxColumn5.HeaderText = ""
        Me.DataGridViewCheckBoxColumn5.Name = "DataGridViewCheckBoxColumn5"
        Me.DataGridViewCheckBoxColumn5.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn5.Width = 30
        '
        'DataGridViewTextBoxColumn49
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn49.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn49.HeaderText = "Sрасч, мм2"
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        Me.DataGridViewTextBoxColumn49.ReadOnly = True
        Me.DataGridViewTextBoxColumn49.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn49.ToolTipText = "Расчетная площадь"
        Me.DataGridViewTextBoxColumn49.Visible = False
        '
        'DataGridViewTextBoxColumn50
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn50.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn50.HeaderText = "N"
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        Me.DataGridViewTextBoxColumn50.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn50.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn50.Width = 60
        '
        'DataGridViewTextBoxColumn51
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn51.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn51.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        Me.DataGridViewTextBoxColumn51.ReadOnly = True
        Me.DataGridViewTextBoxColumn51.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn51.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn51.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn51.Width = 70
        '
        'DataGridViewTextBoxColumn53
        '
        Me.DataGridViewTextBoxColumn53.ContextMenuStrip = Me.ContextMenuStrip6
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn53.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn53.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        Me.DataGridViewTextBoxColumn53.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn53.ToolTipText = "Наименование для объема работ"
        Me.DataGridViewTextBoxColumn53.Width = 350
        '
        'ContextMenuStrip6
        '
        Me.ContextMenuStrip6.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip6.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip6.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn6
        '
        Me.DataGridViewCheckBoxColumn6.HeaderText = ""
        Me.DataGridViewCheckBoxColumn6.Name = "DataGridViewCheckBoxColumn6"
        Me.DataGridViewCheckBoxColumn6.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn6.Width = 30
        '
        'DataGridViewTextBoxColumn52
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn52.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn52.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        Me.DataGridViewTextBoxColumn52.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn52.ToolTipText = "Раздел спецификации"
        '
        'DataGridViewImageColumn8
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle23.NullValue = Nothing
        Me.DataGridViewImageColumn8.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewImageColumn8.HeaderText = ""
        Me.DataGridViewImageColumn8.Image = CType(resources.GetObject("DataGridViewImageColumn8.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn8.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn8.Name = "DataGridViewImageColumn8"
        Me.DataGridViewImageColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn8.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn8.Width = 30
        '
        'DataGridViewTextBoxColumn54
        '
        Me.DataGridViewTextBoxColumn54.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        Me.DataGridViewTextBoxColumn54.Visible = False
        '
        'DataGridViewTextBoxColumn55
        '
        Me.DataGridViewTextBoxColumn55.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        Me.DataGridViewTextBoxColumn55.Visible = False
        '
        'Column9
        '
        Me.Column9.HeaderText = "Column9"
        Me.Column9.Name = "Column9"
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column9.Visible = False
        '
        'DataGridViewImageColumn9
        '
        Me.DataGridViewImageColumn9.HeaderText = ""
        Me.DataGridViewImageColumn9.Image = CType(resources.GetObject("DataGridViewImageColumn9.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn9.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn9.Name = "DataGridViewImageColumn9"
        Me.DataGridViewImageColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn9.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn9.Width = 30
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Green
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage4.Controls.Add(Me.SplitContainer5)
        Me.TabPage4.Location = New System.Drawing.Point(4, 31)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1076, 647)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Закрытый переход"
        '
        'SplitContainer5
        '
        Me.SplitContainer5.BackColor = System.Drawing.Color.White
        Me.SplitContainer5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer5.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer5.Panel1.Controls.Add(Me.SplitContainer4G)
        Me.SplitContainer5.Panel1MinSize = 290
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer5.Panel2.Controls.Add(Me.DataGridView2G)
        Me.SplitContainer5.Panel2MinSize = 140
        Me.SplitContainer5.Size = New System.Drawing.Size(1066, 637)
        Me.SplitContainer5.SplitterDistance = 315
        Me.SplitContainer5.SplitterWidth = 3
        Me.SplitContainer5.TabIndex = 2
        '
        'SplitContainer4G
        '
        Me.SplitContainer4G.BackColor = System.Drawing.Color.White
        Me.SplitContainer4G.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer4G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4G.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer4G.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4G.Name = "SplitContainer4G"
        '
        'SplitContainer4G.Panel1
        '
        Me.SplitContainer4G.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer4G.Panel1.Controls.Add(Me.GroupBox8)
        Me.SplitContainer4G.Panel1.Controls.Add(Me.Label31)
        Me.SplitContainer4G.Panel1.Controls.Add(Me.GroupBox4)
        Me.SplitContainer4G.Panel1.Controls.Add(Me.Button13G)
        Me.SplitContainer4G.Panel1.Controls.Add(Me.Button2G)
        Me.SplitContainer4G.Panel1.Controls.Add(Me.Button3G)
        Me.SplitContainer4G.Panel1.Controls.Add(Me.ComboBox1G)
        Me.SplitContainer4G.Panel1.Controls.Add(Me.Button4G)
        Me.SplitContainer4G.Panel1.Controls.Add(Me.Button1G)
        Me.SplitContainer4G.Panel1MinSize = 500
        '
        'SplitContainer4G.Panel2
        '
        Me.SplitContainer4G.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer4G.Panel2.Controls.Add(Me.SplitContainer3G)
        Me.SplitContainer4G.Panel2MinSize = 500
        Me.SplitContainer4G.Size = New System.Drawing.Size(1066, 315)
        Me.SplitContainer4G.SplitterDistance = 549
        Me.SplitContainer4G.SplitterWidth = 3
        Me.SplitContainer4G.TabIndex = 2
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.DataGridView3G)
        Me.GroupBox8.Controls.Add(Me.TextBox12)
        Me.GroupBox8.Controls.Add(Me.TextBox11)
        Me.GroupBox8.Controls.Add(Me.Label49)
        Me.GroupBox8.Controls.Add(Me.Label48)
        Me.GroupBox8.Controls.Add(Me.Label47)
        Me.GroupBox8.Controls.Add(Me.ComboBox9)
        Me.GroupBox8.Controls.Add(Me.Label46)
        Me.GroupBox8.ForeColor = System.Drawing.Color.White
        Me.GroupBox8.Location = New System.Drawing.Point(3, 181)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(539, 125)
        Me.GroupBox8.TabIndex = 124
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Расчет ""забутовки"" футляра:"
        '
        'DataGridView3G
        '
        Me.DataGridView3G.AllowUserToAddRows = False
        Me.DataGridView3G.AllowUserToDeleteRows = False
        Me.DataGridView3G.AllowUserToResizeRows = False
        Me.DataGridView3G.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView3G.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3G.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView3G.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3G.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridView3G.ColumnHeadersHeight = 25
        Me.DataGridView3G.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView3G.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column14, Me.DataGridViewComboBoxColumn4, Me.DataGridViewTextBoxColumn66, Me.Column13, Me.DataGridViewImageColumn12})
        Me.DataGridView3G.ContextMenuStrip = Me.ContextMenuStrip12
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView3G.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridView3G.EnableHeadersVisualStyles = False
        Me.DataGridView3G.GridColor = System.Drawing.Color.Black
        Me.DataGridView3G.Location = New System.Drawing.Point(6, 48)
        Me.DataGridView3G.Name = "DataGridView3G"
        Me.DataGridView3G.RowHeadersVisible = False
        Me.DataGridView3G.RowHeadersWidth = 10
        Me.DataGridView3G.Size = New System.Drawing.Size(526, 71)
        Me.DataGridView3G.TabIndex = 150
        '
        'Column14
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.Black
        Me.Column14.DefaultCellStyle = DataGridViewCellStyle26
        Me.Column14.HeaderText = "N, шт."
        Me.Column14.Name = "Column14"
        Me.Column14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column14.ToolTipText = "Количество труб"
        Me.Column14.Width = 60
        '
        'DataGridViewComboBoxColumn4
        '
        Me.DataGridViewComboBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle27.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn4.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewComboBoxColumn4.HeaderText = "Марка трубы"
        Me.DataGridViewComboBoxColumn4.Name = "DataGridViewComboBoxColumn4"
        Me.DataGridViewComboBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DataGridViewTextBoxColumn66
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle28.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn66.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn66.HeaderText = "D, мм"
        Me.DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        Me.DataGridViewTextBoxColumn66.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn66.ToolTipText = "Диаметр трубы, мм"
        Me.DataGridViewTextBoxColumn66.Width = 70
        '
        'Column13
        '
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle29.ForeColor = System.Drawing.Color.Black
        Me.Column13.DefaultCellStyle = DataGridViewCellStyle29
        Me.Column13.HeaderText = "S, мм"
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        Me.Column13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column13.ToolTipText = "Толщина стенки трубы, мм"
        Me.Column13.Width = 70
        '
        'DataGridViewImageColumn12
        '
        Me.DataGridViewImageColumn12.HeaderText = "info"
        Me.DataGridViewImageColumn12.Image = CType(resources.GetObject("DataGridViewImageColumn12.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn12.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn12.Name = "DataGridViewImageColumn12"
        Me.DataGridViewImageColumn12.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn12.ToolTipText = "Удалить трубу"
        Me.DataGridViewImageColumn12.Width = 30
        '
        'ContextMenuStrip12
        '
        Me.ContextMenuStrip12.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem7})
        Me.ContextMenuStrip12.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip12.Size = New System.Drawing.Size(161, 26)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Image = CType(resources.GetObject("ToolStripMenuItem7.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem7.Text = "Добавить трубу"
        '
        'TextBox12
        '
        Me.TextBox12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox12.BackColor = System.Drawing.Color.White
        Me.TextBox12.ForeColor = System.Drawing.Color.Black
        Me.TextBox12.Location = New System.Drawing.Point(456, 19)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(40, 26)
        Me.TextBox12.TabIndex = 148
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox12, "Толщина стенки трубы, мм")
        '
        'TextBox11
        '
        Me.TextBox11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox11.BackColor = System.Drawing.Color.White
        Me.TextBox11.ForeColor = System.Drawing.Color.Black
        Me.TextBox11.Location = New System.Drawing.Point(381, 19)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(40, 26)
        Me.TextBox11.TabIndex = 146
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox11, "Диаметр трубы, мм")
        '
        'Label49
        '
        Me.Label49.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    End Sub

End Class
