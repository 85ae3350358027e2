Partial Class Кабель_основная
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Кабель_основная))
        Me.Label29.Text = "Построение закрытого перехода:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TabPage2.AutoScroll = True
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.TabControl3)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(276, 619)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Корректировка"
        '
        'TabControl3
        '
        Me.TabControl3.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Controls.Add(Me.TabPage10)
        Me.TabControl3.Controls.Add(Me.TabPage11)
        Me.TabControl3.Controls.Add(Me.TabPage12)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabControl3.Location = New System.Drawing.Point(3, 3)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(266, 609)
        Me.TabControl3.TabIndex = 14
        Me.TabControl3.Visible = False
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage8.Controls.Add(Me.Button10)
        Me.TabPage8.Controls.Add(Me.Button9)
        Me.TabPage8.Controls.Add(Me.Button7)
        Me.TabPage8.Controls.Add(Me.Button8)
        Me.TabPage8.Controls.Add(Me.GroupBox3)
        Me.TabPage8.Controls.Add(Me.TextBox16)
        Me.TabPage8.Controls.Add(Me.Label14)
        Me.TabPage8.Controls.Add(Me.TextBox15)
        Me.TabPage8.Controls.Add(Me.Label13)
        Me.TabPage8.Controls.Add(Me.TextBox14)
        Me.TabPage8.Controls.Add(Me.Label12)
        Me.TabPage8.Controls.Add(Me.TextBox13)
        Me.TabPage8.Controls.Add(Me.Label11)
        Me.TabPage8.Controls.Add(Me.TextBox12)
        Me.TabPage8.Controls.Add(Me.Label10)
        Me.TabPage8.Controls.Add(Me.TextBox10)
        Me.TabPage8.Controls.Add(Me.Label9)
        Me.TabPage8.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPage8.Location = New System.Drawing.Point(4, 27)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(258, 578)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "Кабель"
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10.BackgroundImage = CType(resources.GetObject("Button10.BackgroundImage"), System.Drawing.Image)
        Me.Button10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10.Location = New System.Drawing.Point(229, 227)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(25, 25)
        Me.Button10.TabIndex = 59
        Me.ToolTip1.SetToolTip(Me.Button10, "Определить ""проектную"" отметку земли!")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9.BackgroundImage = CType(resources.GetObject("Button9.BackgroundImage"), System.Drawing.Image)
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button9.Location = New System.Drawing.Point(229, 185)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(25, 25)
        Me.Button9.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.Button9, "Определить отметку земли")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button7.BackgroundImage = CType(resources.GetObject("Button7.BackgroundImage"), System.Drawing.Image)
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(3, 541)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(248, 30)
        Me.Button7.TabIndex = 56
        Me.Button7.Text = "Отменить"
        Me.Button7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button7, "Отменить все изменения!")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.BackgroundImage = CType(resources.GetObject("Button8.BackgroundImage"), System.Drawing.Image)
        Me.Button8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button8.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button8.Location = New System.Drawing.Point(5, 541)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(120, 30)
        Me.Button8.TabIndex = 57
        Me.Button8.Text = "Применить"
        Me.Button8.UseVisualStyleBackColor = True
        Me.Button8.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.TextBox17)
        Me.GroupBox3.Controls.Add(Me.TextBox18)
        Me.GroupBox3.Controls.Add(Me.TextBox19)
        Me.GroupBox3.Controls.Add(Me.CheckBox8)
        Me.GroupBox3.Controls.Add(Me.TextBox20)
        Me.GroupBox3.Controls.Add(Me.CheckBox9)
        Me.GroupBox3.Controls.Add(Me.CheckBox10)
        Me.GroupBox3.Controls.Add(Me.TextBox21)
        Me.GroupBox3.Controls.Add(Me.CheckBox11)
        Me.GroupBox3.Controls.Add(Me.CheckBox12)
        Me.GroupBox3.Controls.Add(Me.CheckBox13)
        Me.GroupBox3.Controls.Add(Me.PictureBox2)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 252)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(254, 135)
        Me.GroupBox3.TabIndex = 54
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Параметры отображения трассы:"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4.Location = New System.Drawing.Point(210, 80)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(30, 20)
        Me.Button4.TabIndex = 55
        Me.Button4.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button4, "Изменение расположения ВОЛС!")
        Me.Button4.UseVisualStyleBackColor = False
        Me.Button4.Visible = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.BackgroundImage = CType(resources.GetObject("Button5.BackgroundImage"), System.Drawing.Image)
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button5.Location = New System.Drawing.Point(133, 80)
        Me.Button5.Name = "Button5"
        Me.Button5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button5.Size = New System.Drawing.Size(30, 20)
        Me.Button5.TabIndex = 55
        Me.Button5.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button5, "Изменение расположения ВОЛС!")
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Visible = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.BackgroundImage = CType(resources.GetObject("Button6.BackgroundImage"), System.Drawing.Image)
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button6.Location = New System.Drawing.Point(54, 80)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(30, 20)
        Me.Button6.TabIndex = 54
        Me.Button6.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button6, "Изменение расположения ВОЛС!")
        Me.Button6.UseVisualStyleBackColor = False
        Me.Button6.Visible = False
        '
        'TextBox17
        '
        Me.TextBox17.BackColor = System.Drawing.Color.Green
        Me.TextBox17.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox17.ForeColor = System.Drawing.Color.White
        Me.TextBox17.Location = New System.Drawing.Point(189, 30)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(35, 21)
        Me.TextBox17.TabIndex = 56
        Me.TextBox17.Text = "0,5"
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox17.Visible = False
        '
        'TextBox18
        '
        Me.TextBox18.BackColor = System.Drawing.Color.Green
        Me.TextBox18.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox18.ForeColor = System.Drawing.Color.White
        Me.TextBox18.Location = New System.Drawing.Point(110, 30)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(35, 21)
        Me.TextBox18.TabIndex = 56
        Me.TextBox18.Text = "0,5"
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox18.Visible = False
        '
        'TextBox19
        '
        Me.TextBox19.BackColor = System.Drawing.Color.Green
        Me.TextBox19.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox19.ForeColor = System.Drawing.Color.White
        Me.TextBox19.Location = New System.Drawing.Point(31, 30)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(35, 21)
        Me.TextBox19.TabIndex = 55
        Me.TextBox19.Text = "0,5"
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox19.Visible = False
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.ForeColor = System.Drawing.Color.Black
        Me.CheckBox8.Location = New System.Drawing.Point(180, 84)
        Me.CheckBox8.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox8.TabIndex = 58
        Me.CheckBox8.UseVisualStyleBackColor = True
        Me.CheckBox8.Visible = False
        '
        'TextBox20
        '
        Me.TextBox20.BackColor = System.Drawing.Color.Green
        Me.TextBox20.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox20.ForeColor = System.Drawing.Color.White
        Me.TextBox20.Location = New System.Drawing.Point(162, 102)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(50, 22)
        Me.TextBox20.TabIndex = 59
        Me.TextBox20.Text = "1"
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox20.Visible = False
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.ForeColor = System.Drawing.Color.Black
        Me.CheckBox9.Location = New System.Drawing.Point(21, 84)
        Me.CheckBox9.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox9.TabIndex = 57
        Me.CheckBox9.UseVisualStyleBackColor = True
        Me.CheckBox9.Visible = False
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.ForeColor = System.Drawing.Color.Black
        Me.CheckBox10.Location = New System.Drawing.Point(101, 84)
        Me.CheckBox10.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox10.TabIndex = 56
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'TextBox21
        '
        Me.TextBox21.BackColor = System.Drawing.Color.Green
        Me.TextBox21.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox21.ForeColor = System.Drawing.Color.White
        Me.TextBox21.Location = New System.Drawing.Point(83, 102)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(50, 22)
        Me.TextBox21.TabIndex = 54
        Me.TextBox21.Text = "1"
        Me.TextBox21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox21.Visible = False
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.ForeColor = System.Drawing.Color.Black
        Me.CheckBox11.Location = New System.Drawing.Point(219, 106)
        Me.CheckBox11.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox11.TabIndex = 55
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.ForeColor = System.Drawing.Color.Black
        Me.CheckBox12.Location = New System.Drawing.Point(62, 106)
        Me.CheckBox12.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox12.TabIndex = 55
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Checked = True
        Me.CheckBox13.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox13.Enabled = False
        Me.CheckBox13.ForeColor = System.Drawing.Color.Black
        Me.CheckBox13.Location = New System.Drawing.Point(141, 106)
        Me.CheckBox13.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox13.TabIndex = 54
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(3, 18)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(248, 114)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.Color.White
        Me.TextBox16.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox16.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox16.ForeColor = System.Drawing.Color.Black
        Me.TextBox16.Location = New System.Drawing.Point(0, 227)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(254, 25)
        Me.TextBox16.TabIndex = 14
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label14.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(0, 210)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(190, 17)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = """Красные"" отметки земли, м:"
        '
        'TextBox15
        '
        Me.TextBox15.BackColor = System.Drawing.Color.White
        Me.TextBox15.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox15.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox15.ForeColor = System.Drawing.Color.Black
        Me.TextBox15.Location = New System.Drawing.Point(0, 185)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(254, 25)
        Me.TextBox15.TabIndex = 12
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label13.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(0, 168)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(125, 17)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Отметка земли, м:"
        '
        'TextBox14
        '
        Me.TextBox14.BackColor = System.Drawing.Color.White
        Me.TextBox14.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox14.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox14.ForeColor = System.Drawing.Color.Black
        Me.TextBox14.Location = New System.Drawing.Point(0, 143)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(254, 25)
        Me.TextBox14.TabIndex = DISTANCE
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label12.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(0, 126)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(242, 17)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Длина участка КЛ, установленная, м:"
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox13.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox13.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox13.ForeColor = System.Drawing.Color.Black
        Me.TextBox13.Location = New System.Drawing.Point(0, 101)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.ReadOnly = True
        Me.TextBox13.Size = New System.Drawing.Size(254, 25)
        Me.TextBox13.TabIndex = 8
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label11.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(0, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(199, 17)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Длина участка КЛ по плану, м:"
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.Color.White
        Me.TextBox12.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox12.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox12.ForeColor = System.Drawing.Color.Black
        Me.TextBox12.Location = New System.Drawing.Point(0, 59)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(254, 25)
        Me.TextBox12.TabIndex = 6
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label10.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(0, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(184, 17)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Префикс / Номер точки КЛ:"
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.White
        Me.TextBox10.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox10.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox10.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox10.ForeColor = System.Drawing.Color.Red
        Me.TextBox10.Location = New System.Drawing.Point(0, 17)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.ReadOnly = True
        Me.TextBox10.Size = New System.Drawing.Size(254, 25)
        Me.TextBox10.TabIndex = 4
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(127, 17)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Имя линии/трассы:"
        '
        'TabPage9
        '
        Me.TabPage9.AutoScroll = True
        Me.TabPage9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage9.Controls.Add(Me.TextBox48)
        Me.TabPage9.Controls.Add(Me.TextBox46)
        Me.TabPage9.Controls.Add(Me.Label63)
        Me.TabPage9.Controls.Add(Me.TextBox47)
        Me.TabPage9.Controls.Add(Me.Label64)
        Me.TabPage9.Controls.Add(Me.CheckBox26)
        Me.TabPage9.Controls.Add(Me.Button20)
        Me.TabPage9.Controls.Add(Me.Button21)
        Me.TabPage9.Controls.Add(Me.TextBox42)
        Me.TabPage9.Controls.Add(Me.Label62)
        Me.TabPage9.Controls.Add(Me.TextBox41)
        Me.TabPage9.Controls.Add(Me.Label61)
        Me.TabPage9.Controls.Add(Me.CheckBox25)
        Me.TabPage9.Controls.Add(Me.TextBox14T)
        Me.TabPage9.Controls.Add(Me.Label12T)
        Me.TabPage9.Controls.Add(Me.TextBox13T)
        Me.TabPage9.Controls.Add(Me.Label11T)
        Me.TabPage9.Controls.Add(Me.GroupBox15)
        Me.TabPage9.Controls.Add(Me.TextBox12T)
        Me.TabPage9.Controls.Add(Me.Label10T)
        Me.TabPage9.Controls.Add(Me.TextBox10T)
        Me.TabPage9.Controls.Add(Me.Label9T)
        Me.TabPage9.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPage9.Location = New System.Drawing.Point(4, 27)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(258, 578)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = "Труба"
        '
        'TextBox48
        '
        Me.TextBox48.BackColor = System.Drawing.Color.White
        Me.TextBox48.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox48.ForeColor = System.Drawing.Color.Black
        Me.TextBox48.Location = New System.Drawing.Point(193, 333)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(60, 25)
        Me.TextBox48.TabIndex = 101
        Me.TextBox48.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox48.Visible = False
        '
        'TextBox46
        '
        Me.TextBox46.BackColor = System.Drawing.Color.White
        Me.TextBox46.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox46.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox46.ForeColor = System.Drawing.Color.Black
        Me.TextBox46.Location = New System.Drawing.Point(0, 511)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(254, 25)
        Me.TextBox46.TabIndex = 100
        Me.TextBox46.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox46.Visible = False
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label63.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Location = New System.Drawing.Point(0, 496)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(175, 15)
        Me.Label63.TabIndex = 99
        Me.Label63.Text = "Длина плит, установленная, м:"
        Me.Label63.Visible = False
        '
        'TextBox47
        '
        Me.TextBox47.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox47.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox47.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox47.ForeColor = System.Drawing.Color.Black
        Me.TextBox47.Location = New System.Drawing.Point(0, 471)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.ReadOnly = True
        Me.TextBox47.Size = New System.Drawing.Size(254, 25)
        Me.TextBox47.TabIndex = 98
        Me.TextBox47.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox47.Visible = False
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label64.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.Black
        Me.Label64.Location = New System.Drawing.Point(0, 456)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(207, 15)
        Me.Label64.TabIndex = 97
        Me.Label64.Text = "Длина автодороги/плит по плану, м:"
        Me.Label64.Visible = False
        '
        'CheckBox26
        '
        Me.CheckBox26.AutoSize = True
        Me.CheckBox26.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox26.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox26.ForeColor = System.Drawing.Color.Black
        Me.CheckBox26.Location = New System.Drawing.Point(0, 435)
        Me.CheckBox26.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.CheckBox26.Size = New System.Drawing.Size(254, 21)
        Me.CheckBox26.TabIndex = 96
        Me.CheckBox26.Text = "Пересечение автодороги:"
        Me.CheckBox26.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button20.BackgroundImage = CType(resources.GetObject("Button20.BackgroundImage"), System.Drawing.Image)
        Me.Button20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button20.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button20.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button20.Location = New System.Drawing.Point(3, 541)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(248, 30)
        Me.Button20.TabIndex = 94
        Me.Button20.Text = "Отменить"
        Me.Button20.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button20, "Отменить все изменения!")
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button21.BackgroundImage = CType(resources.GetObject("Button21.BackgroundImage"), System.Drawing.Image)
        Me.Button21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button21.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button21.Location = New System.Drawing.Point(131, 541)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(120, 30)
        Me.Button21.TabIndex = 95
        Me.Button21.Text = "Применить"
        Me.Button21.UseVisualStyleBackColor = True
        Me.Button21.Visible = False
        '
        'TextBox42
        '
        Me.TextBox42.BackColor = System.Drawing.Color.White
        Me.TextBox42.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox42.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox42.ForeColor = System.Drawing.Color.Black
        Me.TextBox42.Location = New System.Drawing.Point(0, 410)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(254, 25)
        Me.TextBox42.TabIndex = 93
        Me.TextBox42.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox42.Visible = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label62.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Location = New System.Drawing.Point(0, 395)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(197, 15)
        Me.Label62.TabIndex = 92
        Me.Label62.Text = "Длина футляра, установленная, м:"
        Me.Label62.Visible = False
        '
        'TextBox41
        '
        Me.TextBox41.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox41.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox41.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox41.ForeColor = System.Drawing.Color.Black
        Me.TextBox41.Location = New System.Drawing.Point(0, 370)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.ReadOnly = True
        Me.TextBox41.Size = New System.Drawing.Size(254, 25)
        Me.TextBox41.TabIndex = 91
        Me.TextBox41.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox41.Visible = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label61.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(0, 355)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(161, 15)
        Me.Label61.TabIndex = 90
        Me.Label61.Text = "Длина футляра по плану, м:"
        Me.Label61.Visible = False
        '
        'CheckBox25
        '
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox25.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox25.ForeColor = System.Drawing.Color.Black
        Me.CheckBox25.Location = New System.Drawing.Point(0, 329)
        Me.CheckBox25.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.CheckBox25.Size = New System.Drawing.Size(254, 26)
        Me.CheckBox25.TabIndex = 89
        Me.CheckBox25.Text = "Наличие футляра:"
        Me.CheckBox25.UseVisualStyleBackColor = True
        '
        'TextBox14T
        '
        Me.TextBox14T.BackColor = System.Drawing.Color.White
        Me.TextBox14T.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox14T.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox14T.ForeColor = System.Drawing.Color.Black
        Me.TextBox14T.Location = New System.Drawing.Point(0, 304)
        Me.TextBox14T.Name = "TextBox14T"
        Me.TextBox14T.Size = New System.Drawing.Size(254, 25)
        Me.TextBox14T.TabIndex = 80
        Me.TextBox14T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12T
        '
        Me.Label12T.AutoSize = True
        Me.Label12T.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label12T.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12T.ForeColor = System.Drawing.Color.Black
        Me.Label12T.Location = New System.Drawing.Point(0, 289)
        Me.Label12T.Name = "Label12T"
        Me.Label12T.Size = New System.Drawing.Size(186, 15)
        Me.Label12T.TabIndex = 79
        Me.Label12T.Text = "Длина трубы, установленная, м:"
        '
        'TextBox13T
        '
        Me.TextBox13T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox13T.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox13T.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox13T.ForeColor = System.Drawing.Color.Black
        Me.TextBox13T.Location = New System.Drawing.Point(0, 264)
        Me.TextBox13T.Name = "TextBox13T"
        Me.TextBox13T.ReadOnly = True
        Me.TextBox13T.Size = New System.Drawing.Size(254, 25)
        Me.TextBox13T.TabIndex = 78
        Me.TextBox13T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11T
        '
        Me.Label11T.AutoSize = True
        Me.Label11T.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label11T.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11T.ForeColor = System.Drawing.Color.Black
        Me.Label11T.Location = New System.Drawing.Point(0, 249)
        Me.Label11T.Name = "Label11T"
        Me.Label11T.Size = New System.Drawing.Size(202, 15)
        Me.Label11T.TabIndex = 77
        Me.Label11T.Text = "Длина трубного блока по плану, м:"
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox15.Controls.Add(Me.TextBox40)
        Me.GroupBox15.Controls.Add(Me.TextBox43)
        Me.GroupBox15.Controls.Add(Me.TextBox45)
        Me.GroupBox15.Controls.Add(Me.CheckBox22)
        Me.GroupBox15.Controls.Add(Me.CheckBox23)
        Me.GroupBox15.Controls.Add(Me.CheckBox24)
        Me.GroupBox15.Controls.Add(Me.PictureBox7)
        Me.GroupBox15.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox15.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox15.Location = New System.Drawing.Point(0, 80)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(254, 169)
        Me.GroupBox15.TabIndex = 76
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Параметры отображения трубы, мм:"
        '
        'TextBox40
        '
        Me.TextBox40.BackColor = System.Drawing.Color.Green
        Me.TextBox40.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox40.ForeColor = System.Drawing.Color.White
        Me.TextBox40.Location = New System.Drawing.Point(34, 120)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(50, 22)
        Me.TextBox40.TabIndex = 60
        Me.TextBox40.Text = "225"
        Me.TextBox40.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox43
        '
        Me.TextBox43.BackColor = System.Drawing.Color.Green
        Me.TextBox43.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox43.ForeColor = System.Drawing.Color.White
        Me.TextBox43.Location = New System.Drawing.Point(159, 120)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(50, 22)
        Me.TextBox43.TabIndex = 59
        Me.TextBox43.Text = "1000"
        Me.TextBox43.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox43.Visible = False
        '
        'TextBox45
        '
        Me.TextBox45.BackColor = System.Drawing.Color.Green
        Me.TextBox45.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox45.ForeColor = System.Drawing.Color.White
        Me.TextBox45.Location = New System.Drawing.Point(97, 120)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(50, 22)
        Me.TextBox45.TabIndex = 54
        Me.TextBox45.Text = "1000"
        Me.TextBox45.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox45.Visible = False
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.ForeColor = System.Drawing.Color.Black
        Me.CheckBox22.Location = New System.Drawing.Point(207, 145)
        Me.CheckBox22.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox22.TabIndex = 55
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.ForeColor = System.Drawing.Color.Black
        Me.CheckBox23.Location = New System.Drawing.Point(84, 145)
        Me.CheckBox23.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox23.TabIndex = 55
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Checked = True
        Me.CheckBox24.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox24.Enabled = False
        Me.CheckBox24.ForeColor = System.Drawing.Color.Black
        Me.CheckBox24.Location = New System.Drawing.Point(146, 145)
        Me.CheckBox24.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox24.TabIndex = 54
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.InitialImage = Nothing
        Me.PictureBox7.Location = New System.Drawing.Point(3, 18)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(248, 148)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox7.TabIndex = 0
        Me.PictureBox7.TabStop = False
        '
        'TextBox12T
        '
        Me.TextBox12T.BackColor = System.Drawing.Color.White
        Me.TextBox12T.ContextMenuStrip = Me.ContextMenuStrip4
        Me.TextBox12T.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox12T.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox12T.ForeColor = System.Drawing.Color.Black
        Me.TextBox12T.Location = New System.Drawing.Point(0, 55)
        Me.TextBox12T.Name = "TextBox12T"
        Me.TextBox12T.Size = New System.Drawing.Size(254, 25)
        Me.TextBox12T.TabIndex = 7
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
        'Label10T
        '
        Me.Label10T.AutoSize = True
        Me.Label10T.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label10T.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10T.ForeColor = System.Drawing.Color.Black
        Me.Label10T.Location = New System.Drawing.Point(0, 40)
        Me.Label10T.Name = "Label10T"
        Me.Label10T.Size = New System.Drawing.Size(149, 15)
        Me.Label10T.TabIndex = 6
        Me.Label10T.Text = "Выноска трубного блока:"
        '
        'TextBox10T
        '
        Me.TextBox10T.BackColor = System.Drawing.Color.White
        Me.TextBox10T.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox10T.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox10T.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox10T.ForeColor = System.Drawing.Color.Blue
        Me.TextBox10T.Location = New System.Drawing.Point(0, 15)
        Me.TextBox10T.Name = "TextBox10T"
        Me.TextBox10T.ReadOnly = True
        Me.TextBox10T.Size = New System.Drawing.Size(254, 25)
        Me.TextBox10T.TabIndex = 5
        Me.TextBox10T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9T
        '
        Me.Label9T.AutoSize = True
        Me.Label9T.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9T.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9T.ForeColor = System.Drawing.Color.Black
        Me.Label9T.Location = New System.Drawing.Point(0, 0)
        Me.Label9T.Name = "Label9T"
        Me.Label9T.Size = New System.Drawing.Size(114, 15)
        Me.Label9T.TabIndex = 3
        Me.Label9T.Text = "Имя линии/трассы:"
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage10.Controls.Add(Me.GroupBox21)
        Me.TabPage10.Controls.Add(Me.Button11)
        Me.TabPage10.Controls.Add(Me.Button12)
        Me.TabPage10.Controls.Add(Me.GroupBox9)
        Me.TabPage10.Controls.Add(Me.CheckBox15)
        Me.TabPage10.Controls.Add(Me.TextBox27)
        Me.TabPage10.Controls.Add(Me.Label28)
        Me.TabPage10.Controls.Add(Me.TextBox26)
        Me.TabPage10.Controls.Add(Me.Label18)
        Me.TabPage10.Location = New System.Drawing.Point(4, 27)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(258, 578)
        Me.TabPage10.TabIndex = 2
        Me.TabPage10.Text = "Муфта"
        '
        'GroupBox21
        '
        Me.GroupBox21.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox21.Controls.Add(Me.Button28)
        Me.GroupBox21.Controls.Add(Me.ComboBox10)
        Me.GroupBox21.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox21.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox21.Location = New System.Drawing.Point(0, 485)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(254, 45)
        Me.GroupBox21.TabIndex = 103
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Вариант исполнения муфты:"
        '
        'Button28
        '
        Me.Button28.BackColor = System.Drawing.Color.White
        Me.Button28.BackgroundImage = CType(resources.GetObject("Button28.BackgroundImage"), System.Drawing.Image)
        Me.Button28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button28.Location = New System.Drawing.Point(227, 17)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(25, 25)
        Me.Button28.TabIndex = 67
        Me.Button28.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button28, "Спецификация выбранного варианта")
        Me.Button28.UseVisualStyleBackColor = False
        '
        'ComboBox10
        '
        Me.ComboBox10.BackColor = System.Drawing.Color.White
        Me.ComboBox10.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.DropDownWidth = 400
        Me.ComboBox10.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox10.ForeColor = System.Drawing.Color.Black
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Location = New System.Drawing.Point(3, 18)
        Me.ComboBox10.MaximumSize = New System.Drawing.Size(220, 0)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox10.Size = New System.Drawing.Size(220, 22)
        Me.ComboBox10.TabIndex = 65
        '
        'Button11
        '
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button11.BackgroundImage = CType(resources.GetObject("Button11.BackgroundImage"), System.Drawing.Image)
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button11.Location = New System.Drawing.Point(3, 541)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(248, 30)
        Me.Button11.TabIndex = 101
        Me.Button11.Text = "Отменить"
        Me.Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button11, "Отменить все изменения!")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button12.BackgroundImage = CType(resources.GetObject("Button12.BackgroundImage"), System.Drawing.Image)
        Me.Button12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button12.Location = New System.Drawing.Point(131, 541)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(120, 30)
        Me.Button12.TabIndex = 102
        Me.Button12.Text = "Применить"
        Me.Button12.UseVisualStyleBackColor = True
        Me.Button12.Visible = False
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox9.Controls.Add(Me.Label72)
        Me.GroupBox9.Controls.Add(Me.TextBox28P211)
        Me.GroupBox9.Controls.Add(Me.Label71)
        Me.GroupBox9.Controls.Add(Me.TextBox28L211)
        Me.GroupBox9.Controls.Add(Me.Label46)
        Me.GroupBox9.Controls.Add(Me.TextBox28P111)
        Me.GroupBox9.Controls.Add(Me.TextBox28L111)
        Me.GroupBox9.Controls.Add(Me.Label45)
        Me.GroupBox9.Controls.Add(Me.TextBox28P22)
        Me.GroupBox9.Controls.Add(Me.TextBox28P21)
        Me.GroupBox9.Controls.Add(Me.TextBox28L22)
        Me.GroupBox9.Controls.Add(Me.TextBox28L21)
        Me.GroupBox9.Controls.Add(Me.TextBox28P12)
        Me.GroupBox9.Controls.Add(Me.TextBox28L12)
        Me.GroupBox9.Controls.Add(Me.TextBox28P11)
        Me.GroupBox9.Controls.Add(Me.TextBox28L11)
        Me.GroupBox9.Controls.Add(Me.TextBox28P2)
        Me.GroupBox9.Controls.Add(Me.TextBox28L2)
        Me.GroupBox9.Controls.Add(Me.TextBox28P1)
        Me.GroupBox9.Controls.Add(Me.TextBox28L1)
        Me.GroupBox9.Controls.Add(Me.PictureBox4)
        Me.GroupBox9.Controls.Add(Me.TextBox31)
        Me.GroupBox9.Controls.Add(Me.Label30)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox9.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(0, 115)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(254, 370)
        Me.GroupBox9.TabIndex = 89
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Выноска муфты:"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.BackColor = System.Drawing.Color.White
        Me.Label72.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label72.Location = New System.Drawing.Point(190, 268)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(16, 19)
        Me.Label72.TabIndex = 106
        Me.Label72.Text = "x"
        '
        'TextBox28P211
        '
        Me.TextBox28P211.BackColor = System.Drawing.Color.Green
        Me.TextBox28P211.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P211.ForeColor = System.Drawing.Color.White
        Me.TextBox28P211.Location = New System.Drawing.Point(208, 265)
        Me.TextBox28P211.Name = "TextBox28P211"
        Me.TextBox28P211.Size = New System.Drawing.Size(30, 26)
        Me.TextBox28P211.TabIndex = 105
        Me.TextBox28P211.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.BackColor = System.Drawing.Color.White
        Me.Label71.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label71.Location = New System.Drawing.Point(67, 268)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(16, 19)
        Me.Label71.TabIndex = 104
        Me.Label71.Text = "x"
        '
        'TextBox28L211
        '
        Me.TextBox28L211.BackColor = System.Drawing.Color.Green
        Me.TextBox28L211.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L211.ForeColor = System.Drawing.Color.White
        Me.TextBox28L211.Location = New System.Drawing.Point(85, 265)
        Me.TextBox28L211.Name = "TextBox28L211"
        Me.TextBox28L211.Size = New System.Drawing.Size(30, 26)
        Me.TextBox28L211.TabIndex = 103
        Me.TextBox28L211.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.White
        Me.Label46.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label46.Location = New System.Drawing.Point(190, 144)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(16, 19)
        Me.Label46.TabIndex = 102
        Me.Label46.Text = "x"
        '
        'TextBox28P111
        '
        Me.TextBox28P111.BackColor = System.Drawing.Color.Green
        Me.TextBox28P111.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P111.ForeColor = System.Drawing.Color.White
        Me.TextBox28P111.Location = New System.Drawing.Point(208, 141)
        Me.TextBox28P111.Name = "TextBox28P111"
        Me.TextBox28P111.Size = New System.Drawing.Size(30, 26)
        Me.TextBox28P111.TabIndex = 101
        Me.TextBox28P111.Text = "3"
        Me.TextBox28P111.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28L111
        '
        Me.TextBox28L111.BackColor = System.Drawing.Color.Green
        Me.TextBox28L111.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L111.ForeColor = System.Drawing.Color.White
        Me.TextBox28L111.Location = New System.Drawing.Point(85, 141)
        Me.TextBox28L111.Name = "TextBox28L111"
        Me.TextBox28L111.Size = New System.Drawing.Size(30, 26)
        Me.TextBox28L111.TabIndex = 100
        Me.TextBox28L111.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.White
        Me.Label45.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label45.Location = New System.Drawing.Point(67, 144)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(16, 19)
        Me.Label45.TabIndex = 99
        Me.Label45.Text = "x"
        '
        'TextBox28P22
        '
        Me.TextBox28P22.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextBox28P22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P22.ForeColor = System.Drawing.Color.White
        Me.TextBox28P22.Location = New System.Drawing.Point(138, 295)
        Me.TextBox28P22.Name = "TextBox28P22"
        Me.TextBox28P22.Size = New System.Drawing.Size(100, 26)
        Me.TextBox28P22.TabIndex = 98
        Me.TextBox28P22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28P21
        '
        Me.TextBox28P21.BackColor = System.Drawing.Color.Green
        Me.TextBox28P21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P21.ForeColor = System.Drawing.Color.White
        Me.TextBox28P21.Location = New System.Drawing.Point(138, 265)
        Me.TextBox28P21.Name = "TextBox28P21"
        Me.TextBox28P21.Size = New System.Drawing.Size(50, 26)
        Me.TextBox28P21.TabIndex = 97
        Me.TextBox28P21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28L22
        '
        Me.TextBox28L22.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextBox28L22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L22.ForeColor = System.Drawing.Color.White
        Me.TextBox28L22.Location = New System.Drawing.Point(15, 295)
        Me.TextBox28L22.Name = "TextBox28L22"
        Me.TextBox28L22.Size = New System.Drawing.Size(100, 26)
        Me.TextBox28L22.TabIndex = 96
        Me.TextBox28L22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28L21
        '
        Me.TextBox28L21.BackColor = System.Drawing.Color.Green
        Me.TextBox28L21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L21.ForeColor = System.Drawing.Color.White
        Me.TextBox28L21.Location = New System.Drawing.Point(15, 265)
        Me.TextBox28L21.Name = "TextBox28L21"
        Me.TextBox28L21.Size = New System.Drawing.Size(50, 26)
        Me.TextBox28L21.TabIndex = 95
        Me.TextBox28L21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28P12
        '
        Me.TextBox28P12.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
    End Sub

End Class
