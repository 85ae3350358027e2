Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.ForeColor = System.Drawing.Color.White
        Me.Label49.Location = New System.Drawing.Point(500, 22)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(33, 19)
        Me.Label49.TabIndex = 149
        Me.Label49.Text = "мм;"
        '
        'Label48
        '
        Me.Label48.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label48.AutoSize = True
        Me.Label48.ForeColor = System.Drawing.Color.White
        Me.Label48.Location = New System.Drawing.Point(423, 22)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(31, 19)
        Me.Label48.TabIndex = 147
        Me.Label48.Text = ";S="
        '
        'Label47
        '
        Me.Label47.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label47.AutoSize = True
        Me.Label47.ForeColor = System.Drawing.Color.White
        Me.Label47.Location = New System.Drawing.Point(349, 22)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(29, 19)
        Me.Label47.TabIndex = 145
        Me.Label47.Text = "D="
        '
        'ComboBox9
        '
        Me.ComboBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox9.BackColor = System.Drawing.Color.White
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.ForeColor = System.Drawing.Color.Black
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(70, 19)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(275, 27)
        Me.ComboBox9.TabIndex = 144
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(6, 22)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(62, 19)
        Me.Label46.TabIndex = 143
        Me.Label46.Text = "Футляр:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(3, 3)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(147, 19)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "Название перехода:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.TextBox11G)
        Me.GroupBox4.Controls.Add(Me.Label20G)
        Me.GroupBox4.Controls.Add(Me.Button15G)
        Me.GroupBox4.Controls.Add(Me.ComboBox9G)
        Me.GroupBox4.Controls.Add(Me.Label34)
        Me.GroupBox4.Controls.Add(Me.Button14G)
        Me.GroupBox4.Controls.Add(Me.TextBox5G)
        Me.GroupBox4.Controls.Add(Me.Button8G)
        Me.GroupBox4.Controls.Add(Me.Label9G)
        Me.GroupBox4.Controls.Add(Me.ComboBox5G)
        Me.GroupBox4.Controls.Add(Me.Label42)
        Me.GroupBox4.Controls.Add(Me.TextBox4G)
        Me.GroupBox4.Controls.Add(Me.Label7G)
        Me.GroupBox4.Controls.Add(Me.Button7G)
        Me.GroupBox4.Controls.Add(Me.ComboBox4G)
        Me.GroupBox4.Controls.Add(Me.Label44)
        Me.GroupBox4.ForeColor = System.Drawing.Color.White
        Me.GroupBox4.Location = New System.Drawing.Point(3, 27)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(539, 152)
        Me.GroupBox4.TabIndex = 123
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Добавить к закрытому переходу:"
        '
        'TextBox11G
        '
        Me.TextBox11G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox11G.BackColor = System.Drawing.Color.White
        Me.TextBox11G.ForeColor = System.Drawing.Color.Black
        Me.TextBox11G.Location = New System.Drawing.Point(439, 50)
        Me.TextBox11G.Name = "TextBox11G"
        Me.TextBox11G.Size = New System.Drawing.Size(60, 26)
        Me.TextBox11G.TabIndex = 146
        Me.TextBox11G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20G
        '
        Me.Label20G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20G.AutoSize = True
        Me.Label20G.ForeColor = System.Drawing.Color.White
        Me.Label20G.Location = New System.Drawing.Point(377, 54)
        Me.Label20G.Name = "Label20G"
        Me.Label20G.Size = New System.Drawing.Size(53, 19)
        Me.Label20G.TabIndex = 145
        Me.Label20G.Text = "N, шт.:"
        '
        'Button15G
        '
        Me.Button15G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button15G.BackgroundImage = CType(resources.GetObject("Button15G.BackgroundImage"), System.Drawing.Image)
        Me.Button15G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button15G.Location = New System.Drawing.Point(505, 50)
        Me.Button15G.Name = "Button15G"
        Me.Button15G.Size = New System.Drawing.Size(27, 27)
        Me.Button15G.TabIndex = 144
        Me.ToolTip1.SetToolTip(Me.Button15G, "Добавить муфту!")
        Me.Button15G.UseVisualStyleBackColor = True
        '
        'ComboBox9G
        '
        Me.ComboBox9G.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox9G.BackColor = System.Drawing.Color.White
        Me.ComboBox9G.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9G.ForeColor = System.Drawing.Color.Black
        Me.ComboBox9G.FormattingEnabled = True
        Me.ComboBox9G.Location = New System.Drawing.Point(70, 50)
        Me.ComboBox9G.Name = "ComboBox9G"
        Me.ComboBox9G.Size = New System.Drawing.Size(302, 27)
        Me.ComboBox9G.TabIndex = 143
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(5, 52)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(50, 19)
        Me.Label34.TabIndex = 142
        Me.Label34.Text = "Труба:"
        '
        'Button14G
        '
        Me.Button14G.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button14G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button14G.ForeColor = System.Drawing.Color.Black
        Me.Button14G.Image = CType(resources.GetObject("Button14G.Image"), System.Drawing.Image)
        Me.Button14G.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button14G.Location = New System.Drawing.Point(7, 113)
        Me.Button14G.Name = "Button14G"
        Me.Button14G.Size = New System.Drawing.Size(526, 30)
        Me.Button14G.TabIndex = 141
        Me.Button14G.Text = "Добавить остальное"
        Me.ToolTip1.SetToolTip(Me.Button14G, "Добавить позицию из базы данных")
        Me.Button14G.UseVisualStyleBackColor = True
        '
        'TextBox5G
        '
        Me.TextBox5G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox5G.BackColor = System.Drawing.Color.White
        Me.TextBox5G.ForeColor = System.Drawing.Color.Black
        Me.TextBox5G.Location = New System.Drawing.Point(439, 80)
        Me.TextBox5G.Name = "TextBox5G"
        Me.TextBox5G.Size = New System.Drawing.Size(60, 26)
        Me.TextBox5G.TabIndex = 127
        Me.TextBox5G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button8G
        '
        Me.Button8G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8G.BackgroundImage = CType(resources.GetObject("Button8G.BackgroundImage"), System.Drawing.Image)
        Me.Button8G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button8G.Location = New System.Drawing.Point(505, 80)
        Me.Button8G.Name = "Button8G"
        Me.Button8G.Size = New System.Drawing.Size(27, 27)
        Me.Button8G.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.Button8G, "Добавить слой!")
        Me.Button8G.UseVisualStyleBackColor = True
        '
        'Label9G
        '
        Me.Label9G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9G.AutoSize = True
        Me.Label9G.ForeColor = System.Drawing.Color.White
        Me.Label9G.Location = New System.Drawing.Point(377, 83)
        Me.Label9G.Name = "Label9G"
        Me.Label9G.Size = New System.Drawing.Size(47, 19)
        Me.Label9G.TabIndex = 125
        Me.Label9G.Text = "S, м2:"
        '
        'ComboBox5G
        '
        Me.ComboBox5G.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox5G.BackColor = System.Drawing.Color.White
        Me.ComboBox5G.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5G.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5G.FormattingEnabled = True
        Me.ComboBox5G.Location = New System.Drawing.Point(70, 80)
        Me.ComboBox5G.Name = "ComboBox5G"
        Me.ComboBox5G.Size = New System.Drawing.Size(302, 27)
        Me.ComboBox5G.Sorted = True
        Me.ComboBox5G.TabIndex = 124
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.White
        Me.Label42.Location = New System.Drawing.Point(5, 83)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(48, 19)
        Me.Label42.TabIndex = 123
        Me.Label42.Text = "Слой:"
        '
        'TextBox4G
        '
        Me.TextBox4G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox4G.BackColor = System.Drawing.Color.White
        Me.TextBox4G.ForeColor = System.Drawing.Color.Black
        Me.TextBox4G.Location = New System.Drawing.Point(439, 20)
        Me.TextBox4G.Name = "TextBox4G"
        Me.TextBox4G.Size = New System.Drawing.Size(60, 26)
        Me.TextBox4G.TabIndex = 122
        Me.TextBox4G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7G
        '
        Me.Label7G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7G.AutoSize = True
        Me.Label7G.ForeColor = System.Drawing.Color.White
        Me.Label7G.Location = New System.Drawing.Point(377, 24)
        Me.Label7G.Name = "Label7G"
        Me.Label7G.Size = New System.Drawing.Size(53, 19)
        Me.Label7G.TabIndex = 121
        Me.Label7G.Text = "N, шт.:"
        '
        'Button7G
        '
        Me.Button7G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7G.BackgroundImage = CType(resources.GetObject("Button7G.BackgroundImage"), System.Drawing.Image)
        Me.Button7G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7G.Location = New System.Drawing.Point(505, 20)
        Me.Button7G.Name = "Button7G"
        Me.Button7G.Size = New System.Drawing.Size(27, 27)
        Me.Button7G.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button7G, "Добавить кабель!")
        Me.Button7G.UseVisualStyleBackColor = True
        '
        'ComboBox4G
        '
        Me.ComboBox4G.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox4G.BackColor = System.Drawing.Color.White
        Me.ComboBox4G.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4G.ForeColor = System.Drawing.Color.Black
        Me.ComboBox4G.FormattingEnabled = True
        Me.ComboBox4G.Location = New System.Drawing.Point(70, 20)
        Me.ComboBox4G.Name = "ComboBox4G"
        Me.ComboBox4G.Size = New System.Drawing.Size(302, 27)
        Me.ComboBox4G.TabIndex = 119
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(5, 22)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(60, 19)
        Me.Label44.TabIndex = 118
        Me.Label44.Text = "Кабель:"
        '
        'Button13G
        '
        Me.Button13G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button13G.BackgroundImage = CType(resources.GetObject("Button13G.BackgroundImage"), System.Drawing.Image)
        Me.Button13G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button13G.Location = New System.Drawing.Point(515, 0)
        Me.Button13G.Name = "Button13G"
        Me.Button13G.Size = New System.Drawing.Size(27, 27)
        Me.Button13G.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.Button13G, "Первоначальное состояние перехода!")
        Me.Button13G.UseVisualStyleBackColor = True
        '
        'Button2G
        '
        Me.Button2G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2G.BackgroundImage = CType(resources.GetObject("Button2G.BackgroundImage"), System.Drawing.Image)
        Me.Button2G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2G.Location = New System.Drawing.Point(431, 0)
        Me.Button2G.Name = "Button2G"
        Me.Button2G.Size = New System.Drawing.Size(27, 27)
        Me.Button2G.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.Button2G, "Сохранить изменения!")
        Me.Button2G.UseVisualStyleBackColor = True
        '
        'Button3G
        '
        Me.Button3G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3G.BackgroundImage = CType(resources.GetObject("Button3G.BackgroundImage"), System.Drawing.Image)
        Me.Button3G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3G.Location = New System.Drawing.Point(459, 0)
        Me.Button3G.Name = "Button3G"
        Me.Button3G.Size = New System.Drawing.Size(27, 27)
        Me.Button3G.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.Button3G, "Сохранить переход как!")
        Me.Button3G.UseVisualStyleBackColor = True
        '
        'ComboBox1G
        '
        Me.ComboBox1G.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1G.BackColor = System.Drawing.Color.White
        Me.ComboBox1G.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1G.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1G.FormattingEnabled = True
        Me.ComboBox1G.Location = New System.Drawing.Point(150, 0)
        Me.ComboBox1G.Name = "ComboBox1G"
        Me.ComboBox1G.Size = New System.Drawing.Size(251, 27)
        Me.ComboBox1G.Sorted = True
        Me.ComboBox1G.TabIndex = 117
        '
        'Button4G
        '
        Me.Button4G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4G.BackgroundImage = CType(resources.GetObject("Button4G.BackgroundImage"), System.Drawing.Image)
        Me.Button4G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4G.Location = New System.Drawing.Point(487, 0)
        Me.Button4G.Name = "Button4G"
        Me.Button4G.Size = New System.Drawing.Size(27, 27)
        Me.Button4G.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button4G, "Удалить!")
        Me.Button4G.UseVisualStyleBackColor = True
        '
        'Button1G
        '
        Me.Button1G.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1G.BackgroundImage = CType(resources.GetObject("Button1G.BackgroundImage"), System.Drawing.Image)
        Me.Button1G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1G.Location = New System.Drawing.Point(403, 0)
        Me.Button1G.Name = "Button1G"
        Me.Button1G.Size = New System.Drawing.Size(27, 27)
        Me.Button1G.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button1G, "Добавить новый переход!")
        Me.Button1G.UseVisualStyleBackColor = True
        '
        'SplitContainer3G
        '
        Me.SplitContainer3G.BackColor = System.Drawing.Color.White
        Me.SplitContainer3G.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer3G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3G.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3G.IsSplitterFixed = True
        Me.SplitContainer3G.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3G.Name = "SplitContainer3G"
        '
        'SplitContainer3G.Panel1
        '
        Me.SplitContainer3G.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer3G.Panel1.Controls.Add(Me.CheckBox16)
        Me.SplitContainer3G.Panel1.Controls.Add(Me.GroupBox10)
        Me.SplitContainer3G.Panel1MinSize = 250
        '
        'SplitContainer3G.Panel2
        '
        Me.SplitContainer3G.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer3G.Panel2.Controls.Add(Me.Button19)
        Me.SplitContainer3G.Panel2.Controls.Add(Me.Button12G)
        Me.SplitContainer3G.Panel2.Controls.Add(Me.Button11G)
        Me.SplitContainer3G.Panel2.Controls.Add(Me.Button10G)
        Me.SplitContainer3G.Panel2.Controls.Add(Me.PictureBox1G)
        Me.SplitContainer3G.Size = New System.Drawing.Size(514, 315)
        Me.SplitContainer3G.SplitterDistance = 250
        Me.SplitContainer3G.TabIndex = 3
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox16.ForeColor = System.Drawing.Color.White
        Me.CheckBox16.Location = New System.Drawing.Point(0, 180)
        Me.CheckBox16.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Padding = New System.Windows.Forms.Padding(5, 0, 5, 5)
        Me.CheckBox16.Size = New System.Drawing.Size(246, 28)
        Me.CheckBox16.TabIndex = 77
        Me.CheckBox16.Text = "Добавить камеры (ГШБ)"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.Green
        Me.GroupBox10.Controls.Add(Me.Label33)
        Me.GroupBox10.Controls.Add(Me.Label35)
        Me.GroupBox10.Controls.Add(Me.Label36)
        Me.GroupBox10.Controls.Add(Me.Label37)
        Me.GroupBox10.Controls.Add(Me.Label43)
        Me.GroupBox10.Controls.Add(Me.Label45)
        Me.GroupBox10.Controls.Add(Me.TextBox8G)
        Me.GroupBox10.Controls.Add(Me.TextBox7G)
        Me.GroupBox10.Controls.Add(Me.TextBox6G)
        Me.GroupBox10.Controls.Add(Me.TextBox2G)
        Me.GroupBox10.Controls.Add(Me.TextBox1G)
        Me.GroupBox10.Controls.Add(Me.CheckBox3G)
        Me.GroupBox10.Controls.Add(Me.CheckBox1G)
        Me.GroupBox10.Controls.Add(Me.CheckBox2G)
        Me.GroupBox10.Controls.Add(Me.PictureBox5)
        Me.GroupBox10.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox10.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox10.ForeColor = System.Drawing.Color.White
        Me.GroupBox10.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(246, 180)
        Me.GroupBox10.TabIndex = 75
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Параметры отображения трассы:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.White
        Me.Label33.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(215, 95)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(26, 15)
        Me.Label33.TabIndex = 80
        Me.Label33.Text = "мм."
        Me.Label33.Visible = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.White
        Me.Label35.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(141, 56)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(26, 15)
        Me.Label35.TabIndex = 79
        Me.Label35.Text = "мм."
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(66, 95)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(26, 15)
        Me.Label36.TabIndex = 78
        Me.Label36.Text = "мм."
        Me.Label36.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.White
        Me.Label37.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(157, 95)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(23, 15)
        Me.Label37.TabIndex = 77
        Me.Label37.Text = "d="
        Me.Label37.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.White
        Me.Label43.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Location = New System.Drawing.Point(81, 56)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(23, 15)
        Me.Label43.TabIndex = 76
        Me.Label43.Text = "d="
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.White
        Me.Label45.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Location = New System.Drawing.Point(7, 95)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(23, 15)
        Me.Label45.TabIndex = 75
        Me.Label45.Text = "d="
        Me.Label45.Visible = False
        '
        'TextBox8G
        '
        Me.TextBox8G.BackColor = System.Drawing.Color.Green
        Me.TextBox8G.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox8G.ForeColor = System.Drawing.Color.White
        Me.TextBox8G.Location = New System.Drawing.Point(179, 92)
        Me.TextBox8G.Name = "TextBox8G"
        Me.TextBox8G.Size = New System.Drawing.Size(35, 21)
        Me.TextBox8G.TabIndex = 56
        Me.TextBox8G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox8G.Visible = False
        '
        'TextBox7G
        '
        Me.TextBox7G.BackColor = System.Drawing.Color.Green
        Me.TextBox7G.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox7G.ForeColor = System.Drawing.Color.White
        Me.TextBox7G.Location = New System.Drawing.Point(104, 53)
        Me.TextBox7G.Name = "TextBox7G"
        Me.TextBox7G.Size = New System.Drawing.Size(35, 21)
        Me.TextBox7G.TabIndex = 56
        Me.TextBox7G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox6G
        '
        Me.TextBox6G.BackColor = System.Drawing.Color.Green
        Me.TextBox6G.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox6G.ForeColor = System.Drawing.Color.White
        Me.TextBox6G.Location = New System.Drawing.Point(29, 92)
        Me.TextBox6G.Name = "TextBox6G"
        Me.TextBox6G.Size = New System.Drawing.Size(35, 21)
        Me.TextBox6G.TabIndex = 55
        Me.TextBox6G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox6G.Visible = False
        '
        'TextBox2G
        '
        Me.TextBox2G.BackColor = System.Drawing.Color.Green
        Me.TextBox2G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox2G.ForeColor = System.Drawing.Color.White
        Me.TextBox2G.Location = New System.Drawing.Point(135, 148)
        Me.TextBox2G.Name = "TextBox2G"
        Me.TextBox2G.Size = New System.Drawing.Size(50, 22)
        Me.TextBox2G.TabIndex = 59
        Me.TextBox2G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox2G.Visible = False
        '
        'TextBox1G
        '
        Me.TextBox1G.BackColor = System.Drawing.Color.Green
        Me.TextBox1G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1G.ForeColor = System.Drawing.Color.White
        Me.TextBox1G.Location = New System.Drawing.Point(59, 148)
        Me.TextBox1G.Name = "TextBox1G"
        Me.TextBox1G.Size = New System.Drawing.Size(50, 22)
        Me.TextBox1G.TabIndex = 54
        Me.TextBox1G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox1G.Visible = False
        '
        'CheckBox3G
        '
        Me.CheckBox3G.AutoSize = True
        Me.CheckBox3G.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3G.Location = New System.Drawing.Point(190, 152)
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
        Me.CheckBox1G.Location = New System.Drawing.Point(39, 152)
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
        Me.CheckBox2G.Location = New System.Drawing.Point(115, 152)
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
        Me.PictureBox5.Size = New System.Drawing.Size(240, 159)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 0
        Me.PictureBox5.TabStop = False
        '
        'Button19
        '
        Me.Button19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button19.BackColor = System.Drawing.Color.White
        Me.Button19.BackgroundImage = CType(resources.GetObject("Button19.BackgroundImage"), System.Drawing.Image)
        Me.Button19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button19.Location = New System.Drawing.Point(227, 3)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(27, 27)
        Me.Button19.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button19, "Открыть чертеж dwg!")
        Me.Button19.UseVisualStyleBackColor = False
        Me.Button19.Visible = False
        '
        'Button12G
        '
        Me.Button12G.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button12G.BackColor = System.Drawing.Color.White
        Me.Button12G.BackgroundImage = CType(resources.GetObject("Button12G.BackgroundImage"), System.Drawing.Image)
        Me.Button12G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12G.Location = New System.Drawing.Point(227, 279)
        Me.Button12G.Name = "Button12G"
        Me.Button12G.Size = New System.Drawing.Size(27, 27)
        Me.Button12G.TabIndex = 118
        Me.Button12G.UseVisualStyleBackColor = False
        '
        'Button11G
        '
        Me.Button11G.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button11G.BackColor = System.Drawing.Color.White
        Me.Button11G.BackgroundImage = CType(resources.GetObject("Button11G.BackgroundImage"), System.Drawing.Image)
        Me.Button11G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11G.Location = New System.Drawing.Point(161, 279)
        Me.Button11G.Name = "Button11G"
        Me.Button11G.Size = New System.Drawing.Size(27, 27)
        Me.Button11G.TabIndex = 117
        Me.ToolTip1.SetToolTip(Me.Button11G, "Добавить/обновить изображение траншеи!")
        Me.Button11G.UseVisualStyleBackColor = False
        '
        'Button10G
        '
        Me.Button10G.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10G.BackColor = System.Drawing.Color.White
        Me.Button10G.BackgroundImage = CType(resources.GetObject("Button10G.BackgroundImage"), System.Drawing.Image)
        Me.Button10G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10G.Location = New System.Drawing.Point(194, 279)
        Me.Button10G.Name = "Button10G"
        Me.Button10G.Size = New System.Drawing.Size(27, 27)
        Me.Button10G.TabIndex = 116
        Me.ToolTip1.SetToolTip(Me.Button10G, "Удалить изображение траншеи!")
        Me.Button10G.UseVisualStyleBackColor = False
        '
        'PictureBox1G
        '
        Me.PictureBox1G.BackColor = System.Drawing.Color.White
        Me.PictureBox1G.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1G.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1G.Name = "PictureBox1G"
        Me.PictureBox1G.Size = New System.Drawing.Size(256, 311)
        Me.PictureBox1G.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1G.TabIndex = 16
        Me.PictureBox1G.TabStop = False
        '
        'DataGridView2G
        '
        Me.DataGridView2G.AllowUserToAddRows = False
        Me.DataGridView2G.AllowUserToDeleteRows = False
        Me.DataGridView2G.AllowUserToResizeRows = False
        DataGridViewCellStyle48.BackColor = System.Drawing.Color.White
        Me.DataGridView2G.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle48
        Me.DataGridView2G.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2G.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2G.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle49.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle49.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle49.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle49.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle49.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle49.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2G.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle49
        Me.DataGridView2G.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2G.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn56, Me.DataGridViewTextBoxColumn57, Me.DataGridViewCheckBoxColumn7, Me.DataGridViewTextBoxColumn58, Me.DataGridViewTextBoxColumn59, Me.DataGridViewTextBoxColumn60, Me.DataGridViewTextBoxColumn61, Me.DataGridViewCheckBoxColumn8, Me.DataGridViewTextBoxColumn62, Me.DataGridViewImageColumn10, Me.DataGridViewTextBoxColumn63, Me.DataGridViewTextBoxColumn64, Me.DataGridViewTextBoxColumn65, Me.DataGridViewImageColumn11})
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle50.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle50.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle50.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle50.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle50.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2G.DefaultCellStyle = DataGridViewCellStyle50
        Me.DataGridView2G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2G.EnableHeadersVisualStyles = False
        Me.DataGridView2G.GridColor = System.Drawing.Color.Black
        Me.DataGridView2G.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2G.Name = "DataGridView2G"
        Me.DataGridView2G.RowHeadersVisible = False
        Me.DataGridView2G.RowHeadersWidth = 10
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.White
        Me.DataGridView2G.RowsDefaultCellStyle = DataGridViewCellStyle51
        Me.DataGridView2G.Size = New System.Drawing.Size(1062, 315)
        Me.DataGridView2G.TabIndex = 116
        '
        'DataGridViewTextBoxColumn56
        '
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn56.DefaultCellStyle = DataGridViewCellStyle52
        Me.DataGridViewTextBoxColumn56.Frozen = True
        Me.DataGridViewTextBoxColumn56.HeaderText = "№"
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        Me.DataGridViewTextBoxColumn56.ReadOnly = True
        Me.DataGridViewTextBoxColumn56.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn56.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn56.Width = 40
        '
        'DataGridViewTextBoxColumn57
        '
        Me.DataGridViewTextBoxColumn57.ContextMenuStrip = Me.ContextMenuStrip9
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle53.NullValue = Nothing
        Me.DataGridViewTextBoxColumn57.DefaultCellStyle = DataGridViewCellStyle53
        Me.DataGridViewTextBoxColumn57.Frozen = True
        Me.DataGridViewTextBoxColumn57.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn57.Name = "DataGridViewTextBoxColumn57"
        Me.DataGridViewTextBoxColumn57.ReadOnly = True
        Me.DataGridViewTextBoxColumn57.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn57.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn57.Width = 250
        '
        'ContextMenuStrip9
        '
        Me.ContextMenuStrip9.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip9.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip9.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn7
        '
        Me.DataGridViewCheckBoxColumn7.HeaderText = ""
        Me.DataGridViewCheckBoxColumn7.Name = "DataGridViewCheckBoxColumn7"
        Me.DataGridViewCheckBoxColumn7.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn7.Width = 30
        '
        'DataGridViewTextBoxColumn58
        '
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn58.DefaultCellStyle = DataGridViewCellStyle54
        Me.DataGridViewTextBoxColumn58.HeaderText = "Sрасч, мм2"
        Me.DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        Me.DataGridViewTextBoxColumn58.ReadOnly = True
        Me.DataGridViewTextBoxColumn58.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn58.ToolTipText = "Расчетная площадь"
        Me.DataGridViewTextBoxColumn58.Visible = False
        '
        'DataGridViewTextBoxColumn59
        '
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn59.DefaultCellStyle = DataGridViewCellStyle55
        Me.DataGridViewTextBoxColumn59.HeaderText = "N"
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        Me.DataGridViewTextBoxColumn59.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn59.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn59.Width = 60
        '
        'DataGridViewTextBoxColumn60
        '
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn60.DefaultCellStyle = DataGridViewCellStyle56
        Me.DataGridViewTextBoxColumn60.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        Me.DataGridViewTextBoxColumn60.ReadOnly = True
        Me.DataGridViewTextBoxColumn60.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn60.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn60.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn60.Width = 70
        '
        'DataGridViewTextBoxColumn61
        '
        Me.DataGridViewTextBoxColumn61.ContextMenuStrip = Me.ContextMenuStrip8
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn61.DefaultCellStyle = DataGridViewCellStyle57
        Me.DataGridViewTextBoxColumn61.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        Me.DataGridViewTextBoxColumn61.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn61.ToolTipText = "Наименование для объема работ"
        Me.DataGridViewTextBoxColumn61.Width = 350
        '
        'ContextMenuStrip8
        '
        Me.ContextMenuStrip8.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip8.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip8.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn8
        '
        Me.DataGridViewCheckBoxColumn8.HeaderText = ""
        Me.DataGridViewCheckBoxColumn8.Name = "DataGridViewCheckBoxColumn8"
        Me.DataGridViewCheckBoxColumn8.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn8.Width = 30
        '
        'DataGridViewTextBoxColumn62
        '
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn62.DefaultCellStyle = DataGridViewCellStyle58
        Me.DataGridViewTextBoxColumn62.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        Me.DataGridViewTextBoxColumn62.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn62.ToolTipText = "Раздел спецификации"
        '
        'DataGridViewImageColumn10
        '
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle59.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle59.NullValue = Nothing
        Me.DataGridViewImageColumn10.DefaultCellStyle = DataGridViewCellStyle59
        Me.DataGridViewImageColumn10.HeaderText = ""
        Me.DataGridViewImageColumn10.Image = CType(resources.GetObject("DataGridViewImageColumn10.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn10.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn10.Name = "DataGridViewImageColumn10"
        Me.DataGridViewImageColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn10.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn10.Width = 30
        '
        'DataGridViewTextBoxColumn63
        '
        Me.DataGridViewTextBoxColumn63.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        Me.DataGridViewTextBoxColumn63.Visible = False
        '
        'DataGridViewTextBoxColumn64
        '
        Me.DataGridViewTextBoxColumn64.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn64.Name = "DataGridViewTextBoxColumn64"
        Me.DataGridViewTextBoxColumn64.Visible = False
        '
        'DataGridViewTextBoxColumn65
        '
        Me.DataGridViewTextBoxColumn65.HeaderText = "Column9"
        Me.DataGridViewTextBoxColumn65.Name = "DataGridViewTextBoxColumn65"
        Me.DataGridViewTextBoxColumn65.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn65.Visible = False
        '
        'DataGridViewImageColumn11
        '
        Me.DataGridViewImageColumn11.HeaderText = ""
        Me.DataGridViewImageColumn11.Image = CType(resources.GetObject("DataGridViewImageColumn11.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn11.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn11.Name = "DataGridViewImageColumn11"
        Me.DataGridViewImageColumn11.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn11.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn11.Width = 30
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Green
        Me.TabPage5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage5.Controls.Add(Me.SplitContainer6)
        Me.TabPage5.Location = New System.Drawing.Point(4, 31)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1076, 647)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Дополнительные узлы"
        '
        'SplitContainer6
        '
        Me.SplitContainer6.BackColor = System.Drawing.Color.White
        Me.SplitContainer6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer6.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer6.Panel1.Controls.Add(Me.SplitContainer100)
        Me.SplitContainer6.Panel1MinSize = 200
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer6.Panel2.Controls.Add(Me.DataGridView100)
        Me.SplitContainer6.Panel2MinSize = 140
        Me.SplitContainer6.Size = New System.Drawing.Size(1066, 637)
        Me.SplitContainer6.SplitterDistance = 200
        Me.SplitContainer6.SplitterWidth = 3
        Me.SplitContainer6.TabIndex = 3
        '
        'SplitContainer100
        '
        Me.SplitContainer100.BackColor = System.Drawing.Color.White
        Me.SplitContainer100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer100.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer100.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer100.Name = "SplitContainer100"
        '
        'SplitContainer100.Panel1
        '
        Me.SplitContainer100.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer100.Panel1.Controls.Add(Me.Label54)
        Me.SplitContainer100.Panel1.Controls.Add(Me.GroupBox11)
        Me.SplitContainer100.Panel1.Controls.Add(Me.Button105)
        Me.SplitContainer100.Panel1.Controls.Add(Me.Button102)
        Me.SplitContainer100.Panel1.Controls.Add(Me.Button103)
        Me.SplitContainer100.Panel1.Controls.Add(Me.ComboBox100)
        Me.SplitContainer100.Panel1.Controls.Add(Me.Button104)
        Me.SplitContainer100.Panel1.Controls.Add(Me.Button101)
        Me.SplitContainer100.Panel1MinSize = 500
        '
        'SplitContainer100.Panel2
        '
        Me.SplitContainer100.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer100.Panel2.Controls.Add(Me.Button112)
        Me.SplitContainer100.Panel2.Controls.Add(Me.Button110)
        Me.SplitContainer100.Panel2.Controls.Add(Me.Button111)
        Me.SplitContainer100.Panel2.Controls.Add(Me.PictureBox100)
        Me.SplitContainer100.Panel2MinSize = 500
        Me.SplitContainer100.Size = New System.Drawing.Size(1066, 200)
        Me.SplitContainer100.SplitterDistance = 550
        Me.SplitContainer100.SplitterWidth = 3
        Me.SplitContainer100.TabIndex = 2
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(3, 3)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(113, 19)
        Me.Label54.TabIndex = 1
        Me.Label54.Text = "Название узла:"
        '
        'GroupBox11
        '
        Me.GroupBox11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox11.Controls.Add(Me.Button100)
        Me.GroupBox11.ForeColor = System.Drawing.Color.White
        Me.GroupBox11.Location = New System.Drawing.Point(3, 27)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(540, 166)
        Me.GroupBox11.TabIndex = 123
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Добавить к дополнительному узлу"
        '
        'Button100
        '
        Me.Button100.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button100.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button100.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button100.ForeColor = System.Drawing.Color.Black
        Me.Button100.Image = CType(resources.GetObject("Button100.Image"), System.Drawing.Image)
        Me.Button100.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button100.Location = New System.Drawing.Point(7, 25)
        Me.Button100.Name = "Button100"
        Me.Button100.Size = New System.Drawing.Size(527, 135)
        Me.Button100.TabIndex = 141
        Me.Button100.Text = "ДОБАВИТЬ К УЗЛУ..."
        Me.ToolTip1.SetToolTip(Me.Button100, "Добавить позицию из базы данных")
        Me.Button100.UseVisualStyleBackColor = True
        '
        'Button105
        '
        Me.Button105.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button105.BackgroundImage = CType(resources.GetObject("Button105.BackgroundImage"), System.Drawing.Image)
        Me.Button105.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button105.Location = New System.Drawing.Point(516, 0)
        Me.Button105.Name = "Button105"
        Me.Button105.Size = New System.Drawing.Size(27, 27)
        Me.Button105.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.Button105, "Первоначальное состояние узла!")
        Me.Button105.UseVisualStyleBackColor = True
        '
        'Button102
        '
        Me.Button102.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button102.BackgroundImage = CType(resources.GetObject("Button102.BackgroundImage"), System.Drawing.Image)
        Me.Button102.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button102.Location = New System.Drawing.Point(432, 0)
        Me.Button102.Name = "Button102"
        Me.Button102.Size = New System.Drawing.Size(27, 27)
        Me.Button102.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.Button102, "Сохранить изменения!")
        Me.Button102.UseVisualStyleBackColor = True
        '
        'Button103
        '
        Me.Button103.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button103.BackgroundImage = CType(resources.GetObject("Button103.BackgroundImage"), System.Drawing.Image)
        Me.Button103.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button103.Location = New System.Drawing.Point(460, 0)
        Me.Button103.Name = "Button103"
        Me.Button103.Size = New System.Drawing.Size(27, 27)
        Me.Button103.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.Button103, "Сохранить узел как!")
        Me.Button103.UseVisualStyleBackColor = True
        '
        'ComboBox100
        '
        Me.ComboBox100.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox100.BackColor = System.Drawing.Color.White
        Me.ComboBox100.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox100.ForeColor = System.Drawing.Color.Black
        Me.ComboBox100.FormattingEnabled = True
        Me.ComboBox100.Location = New System.Drawing.Point(122, 0)
        Me.ComboBox100.Name = "ComboBox100"
        Me.ComboBox100.Size = New System.Drawing.Size(280, 27)
        Me.ComboBox100.Sorted = True
        Me.ComboBox100.TabIndex = 117
        '
        'Button104
        '
        Me.Button104.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button104.BackgroundImage = CType(resources.GetObject("Button104.BackgroundImage"), System.Drawing.Image)
        Me.Button104.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button104.Location = New System.Drawing.Point(488, 0)
        Me.Button104.Name = "Button104"
        Me.Button104.Size = New System.Drawing.Size(27, 27)
        Me.Button104.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button104, "Удалить!")
        Me.Button104.UseVisualStyleBackColor = True
        '
        'Button101
        '
        Me.Button101.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button101.BackgroundImage = CType(resources.GetObject("Button101.BackgroundImage"), System.Drawing.Image)
        Me.Button101.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button101.Location = New System.Drawing.Point(404, 0)
        Me.Button101.Name = "Button101"
        Me.Button101.Size = New System.Drawing.Size(27, 27)
        Me.Button101.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button101, "Добавить новый узел!")
        Me.Button101.UseVisualStyleBackColor = True
        '
        'Button112
        '
        Me.Button112.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button112.BackColor = System.Drawing.Color.White
        Me.Button112.BackgroundImage = CType(resources.GetObject("Button112.BackgroundImage"), System.Drawing.Image)
        Me.Button112.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button112.Location = New System.Drawing.Point(480, 166)
        Me.Button112.Name = "Button112"
        Me.Button112.Size = New System.Drawing.Size(27, 27)
        Me.Button112.TabIndex = 122
        Me.Button112.UseVisualStyleBackColor = False
        '
        'Button110
        '
        Me.Button110.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button110.BackColor = System.Drawing.Color.White
        Me.Button110.BackgroundImage = CType(resources.GetObject("Button110.BackgroundImage"), System.Drawing.Image)
        Me.Button110.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button110.Location = New System.Drawing.Point(414, 166)
        Me.Button110.Name = "Button110"
        Me.Button110.Size = New System.Drawing.Size(27, 27)
        Me.Button110.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button110, "Добавить/обновить изображение траншеи!")
        Me.Button110.UseVisualStyleBackColor = False
        '
        'Button111
        '
        Me.Button111.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button111.BackColor = System.Drawing.Color.White
        Me.Button111.BackgroundImage = CType(resources.GetObject("Button111.BackgroundImage"), System.Drawing.Image)
        Me.Button111.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button111.Location = New System.Drawing.Point(447, 166)
        Me.Button111.Name = "Button111"
        Me.Button111.Size = New System.Drawing.Size(27, 27)
        Me.Button111.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button111, "Удалить изображение траншеи!")
        Me.Button111.UseVisualStyleBackColor = False
        '
        'PictureBox100
        '
        Me.PictureBox100.BackColor = System.Drawing.Color.White
        Me.PictureBox100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox100.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox100.Name = "PictureBox100"
        Me.PictureBox100.Size = New System.Drawing.Size(509, 196)
        Me.PictureBox100.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox100.TabIndex = 119
        Me.PictureBox100.TabStop = False
        '
        'DataGridView100
        '
        Me.DataGridView100.AllowUserToAddRows = False
        Me.DataGridView100.AllowUserToDeleteRows = False
        Me.DataGridView100.AllowUserToResizeRows = False
        DataGridViewCellStyle60.BackColor = System.Drawing.Color.White
        Me.DataGridView100.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridView100.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView100.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle61.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle61.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle61.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle61.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle61.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle61.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView100.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle61
        Me.DataGridView100.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView100.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn70, Me.DataGridViewTextBoxColumn71, Me.DataGridViewCheckBoxColumn9, Me.DataGridViewTextBoxColumn73, Me.DataGridViewTextBoxColumn74, Me.DataGridViewTextBoxColumn75, Me.DataGridViewCheckBoxColumn10, Me.DataGridViewTextBoxColumn72, Me.DataGridViewTextBoxColumn77, Me.DataGridViewTextBoxColumn76, Me.DataGridViewTextBoxColumn78, Me.DataGridViewTextBoxColumn79, Me.Column15, Me.DataGridViewImageColumn14, Me.DataGridViewImageColumn15})
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle62.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle62.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle62.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle62.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle62.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle62.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView100.DefaultCellStyle = DataGridViewCellStyle62
        Me.DataGridView100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView100.EnableHeadersVisualStyles = False
        Me.DataGridView100.GridColor = System.Drawing.Color.Black
        Me.DataGridView100.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView100.Name = "DataGridView100"
        Me.DataGridView100.RowHeadersVisible = False
        Me.DataGridView100.RowHeadersWidth = 10
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle63.BackColor = System.Drawing.Color.White
        Me.DataGridView100.RowsDefaultCellStyle = DataGridViewCellStyle63
        Me.DataGridView100.Size = New System.Drawing.Size(1062, 430)
        Me.DataGridView100.TabIndex = 116
        '
        'DataGridViewTextBoxColumn70
        '
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn70.DefaultCellStyle = DataGridViewCellStyle64
        Me.DataGridViewTextBoxColumn70.Frozen = True
        Me.DataGridViewTextBoxColumn70.HeaderText = "№"
        Me.DataGridViewTextBoxColumn70.Name = "DataGridViewTextBoxColumn70"
        Me.DataGridViewTextBoxColumn70.ReadOnly = True
        Me.DataGridViewTextBoxColumn70.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn70.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn70.Width = 40
    End Sub

    Friend WithEvents Label49 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents Label46 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents TextBox11G As TextBox
    Friend WithEvents Label20G As Label
    Friend WithEvents Button15G As Button
    Friend WithEvents ComboBox9G As ComboBox
    Friend WithEvents Label34 As Label
    Friend WithEvents Button14G As Button
    Friend WithEvents TextBox5G As TextBox
    Friend WithEvents Button8G As Button
    Friend WithEvents Label9G As Label
    Friend WithEvents ComboBox5G As ComboBox
    Friend WithEvents Label42 As Label
    Friend WithEvents TextBox4G As TextBox
    Friend WithEvents Label7G As Label
    Friend WithEvents Button7G As Button
    Friend WithEvents ComboBox4G As ComboBox
    Friend WithEvents Label44 As Label
    Friend WithEvents Button13G As Button
    Friend WithEvents Button2G As Button
    Friend WithEvents Button3G As Button
    Friend WithEvents Button19 As Button
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents SplitContainer6 As SplitContainer
    Friend WithEvents SplitContainer100 As SplitContainer
    Friend WithEvents Label54 As Label
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents Button100 As Button
    Friend WithEvents Button105 As Button
    Friend WithEvents Button102 As Button
    Friend WithEvents Button103 As Button
    Friend WithEvents ComboBox100 As ComboBox
    Friend WithEvents Button104 As Button
    Friend WithEvents Button101 As Button
    Friend WithEvents Button112 As Button
    Friend WithEvents Button110 As Button
    Friend WithEvents Button111 As Button
    Friend WithEvents PictureBox100 As PictureBox
    Friend WithEvents DataGridView100 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn70 As DataGridViewTextBoxColumn
End Class
