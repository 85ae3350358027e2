Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewImageColumn2.ToolTipText = "Удалить строку"
        DataGridViewImageColumn2.Width = 30
        DataGridViewTextBoxColumn19.HeaderText = "Column4"
        DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        DataGridViewTextBoxColumn19.Visible = False
        DataGridViewTextBoxColumn20.HeaderText = "Column5"
        DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        DataGridViewTextBoxColumn20.Visible = False
        '
        'GroupBox2T
        '
        GroupBox2T.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupBox2T.Controls.Add(TextBox11T)
        GroupBox2T.Controls.Add(Label20T)
        GroupBox2T.Controls.Add(Button15T)
        GroupBox2T.Controls.Add(ComboBox9T)
        GroupBox2T.Controls.Add(Label21)
        GroupBox2T.Controls.Add(Label19T)
        GroupBox2T.Controls.Add(Button14T)
        GroupBox2T.Controls.Add(ComboBox8T)
        GroupBox2T.Controls.Add(Label15T)
        GroupBox2T.Controls.Add(TextBox7T)
        GroupBox2T.Controls.Add(Label14T)
        GroupBox2T.Controls.Add(Label13T)
        GroupBox2T.Controls.Add(ComboBox7T)
        GroupBox2T.Controls.Add(Label12T)
        GroupBox2T.Controls.Add(TextBox6T)
        GroupBox2T.Controls.Add(Label11T)
        GroupBox2T.Controls.Add(Button9T)
        GroupBox2T.Controls.Add(ComboBox6T)
        GroupBox2T.Controls.Add(Label10T)
        GroupBox2T.Controls.Add(TextBox5T)
        GroupBox2T.Controls.Add(Button8T)
        GroupBox2T.Controls.Add(Label9T)
        GroupBox2T.Controls.Add(ComboBox5T)
        GroupBox2T.Controls.Add(Label8T)
        GroupBox2T.Controls.Add(TextBox4T)
        GroupBox2T.Controls.Add(Label7T)
        GroupBox2T.Controls.Add(Button7T)
        GroupBox2T.Controls.Add(ComboBox4T)
        GroupBox2T.Controls.Add(Label6T)
        GroupBox2T.ForeColor = System.Drawing.Color.White
        GroupBox2T.Location = New System.Drawing.Point(1, 155)
        GroupBox2T.Name = "GroupBox2T"
        GroupBox2T.Size = New System.Drawing.Size(524, 205)
        GroupBox2T.TabIndex = 114
        GroupBox2T.TabStop = False
        GroupBox2T.Text = "Добавить к участку:"
        '
        'TextBox11T
        '
        TextBox11T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBox11T.BackColor = System.Drawing.Color.White
        TextBox11T.ForeColor = System.Drawing.Color.Black
        TextBox11T.Location = New System.Drawing.Point(424, 50)
        TextBox11T.Name = "TextBox11T"
        TextBox11T.Size = New System.Drawing.Size(60, 26)
        TextBox11T.TabIndex = 147
        TextBox11T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20T
        '
        Label20T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label20T.AutoSize = True
        Label20T.ForeColor = System.Drawing.Color.White
        Label20T.Location = New System.Drawing.Point(362, 54)
        Label20T.Name = "Label20T"
        Label20T.Size = New System.Drawing.Size(53, 19)
        Label20T.TabIndex = 146
        Label20T.Text = "N, шт.:"
        '
        'Button15T
        '
        Button15T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button15T.BackgroundImage = CType(resources.GetObject("Button15T.BackgroundImage"), System.Drawing.Image)
        Button15T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button15T.Location = New System.Drawing.Point(490, 50)
        Button15T.Name = "Button15T"
        Button15T.Size = New System.Drawing.Size(27, 27)
        Button15T.TabIndex = 145
        ToolTip1.SetToolTip(Button15T, "Добавить трубу!")
        Button15T.UseVisualStyleBackColor = True
        '
        'ComboBox9T
        '
        ComboBox9T.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox9T.BackColor = System.Drawing.Color.White
        ComboBox9T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox9T.ForeColor = System.Drawing.Color.Black
        ComboBox9T.FormattingEnabled = True
        ComboBox9T.Location = New System.Drawing.Point(70, 50)
        ComboBox9T.Name = "ComboBox9T"
        ComboBox9T.Size = New System.Drawing.Size(287, 27)
        ComboBox9T.TabIndex = 144
        '
        'Label21
        '
        Label21.AutoSize = True
        Label21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label21.ForeColor = System.Drawing.Color.White
        Label21.Location = New System.Drawing.Point(5, 52)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(50, 19)
        Label21.TabIndex = 143
        Label21.Text = "Труба:"
        '
        'Label19T
        '
        Label19T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label19T.AutoSize = True
        Label19T.ForeColor = System.Drawing.Color.White
        Label19T.Location = New System.Drawing.Point(361, 175)
        Label19T.Name = "Label19T"
        Label19T.Size = New System.Drawing.Size(13, 19)
        Label19T.TabIndex = 142
        Label19T.Text = ";"
        '
        'Button14T
        '
        Button14T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button14T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Button14T.ForeColor = System.Drawing.Color.Black
        Button14T.Image = CType(resources.GetObject("Button14T.Image"), System.Drawing.Image)
        Button14T.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Button14T.Location = New System.Drawing.Point(414, 169)
        Button14T.Name = "Button14T"
        Button14T.Size = New System.Drawing.Size(101, 30)
        Button14T.TabIndex = 141
        Button14T.Text = "Добавить"
        Button14T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ToolTip1.SetToolTip(Button14T, "Добавить позицию из базы данных")
        Button14T.UseVisualStyleBackColor = True
        '
        'ComboBox8T
        '
        ComboBox8T.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox8T.BackColor = System.Drawing.Color.White
        ComboBox8T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox8T.ForeColor = System.Drawing.Color.Black
        ComboBox8T.FormattingEnabled = True
        ComboBox8T.Location = New System.Drawing.Point(70, 170)
        ComboBox8T.Name = "ComboBox8T"
        ComboBox8T.Size = New System.Drawing.Size(287, 27)
        ComboBox8T.TabIndex = 140
        '
        'Label15T
        '
        Label15T.AutoSize = True
        Label15T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label15T.ForeColor = System.Drawing.Color.White
        Label15T.Location = New System.Drawing.Point(5, 173)
        Label15T.Name = "Label15T"
        Label15T.Size = New System.Drawing.Size(67, 19)
        Label15T.TabIndex = 139
        Label15T.Text = "Остаток:"
        '
        'TextBox7T
        '
        TextBox7T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBox7T.BackColor = System.Drawing.Color.White
        TextBox7T.ForeColor = System.Drawing.Color.Black
        TextBox7T.Location = New System.Drawing.Point(455, 140)
        TextBox7T.Name = "TextBox7T"
        TextBox7T.Size = New System.Drawing.Size(60, 26)
        TextBox7T.TabIndex = 138
        TextBox7T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14T
        '
        Label14T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label14T.AutoSize = True
        Label14T.ForeColor = System.Drawing.Color.White
        Label14T.Location = New System.Drawing.Point(361, 143)
        Label14T.Name = "Label14T"
        Label14T.Size = New System.Drawing.Size(82, 19)
        Label14T.TabIndex = 136
        Label14T.Text = "S 1-ой, м2:"
        '
        'Label13T
        '
        Label13T.AutoSize = True
        Label13T.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label13T.ForeColor = System.Drawing.Color.White
        Label13T.Location = New System.Drawing.Point(213, 145)
        Label13T.Name = "Label13T"
        Label13T.Size = New System.Drawing.Size(54, 17)
        Label13T.TabIndex = 135
        Label13T.Text = "h x s x l"
        Label13T.Visible = False
        '
        'ComboBox7T
        '
        ComboBox7T.BackColor = System.Drawing.Color.White
        ComboBox7T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox7T.ForeColor = System.Drawing.Color.Black
        ComboBox7T.FormattingEnabled = True
        ComboBox7T.Items.AddRange(New Object() {"№1", "№2", "№3"})
        ComboBox7T.Location = New System.Drawing.Point(148, 140)
        ComboBox7T.Name = "ComboBox7T"
        ComboBox7T.Size = New System.Drawing.Size(60, 27)
        ComboBox7T.TabIndex = 134
        '
        'Label12T
        '
        Label12T.AutoSize = True
        Label12T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label12T.ForeColor = System.Drawing.Color.White
        Label12T.Location = New System.Drawing.Point(7, 143)
        Label12T.Name = "Label12T"
        Label12T.Size = New System.Drawing.Size(135, 19)
        Label12T.TabIndex = 133
        Label12T.Text = "- вариант сечения:"
        '
        'TextBox6T
        '
        TextBox6T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBox6T.BackColor = System.Drawing.Color.White
        TextBox6T.ForeColor = System.Drawing.Color.Black
        TextBox6T.Location = New System.Drawing.Point(424, 110)
        TextBox6T.Name = "TextBox6T"
        TextBox6T.Size = New System.Drawing.Size(60, 26)
        TextBox6T.TabIndex = 132
        TextBox6T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11T
        '
        Label11T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label11T.AutoSize = True
        Label11T.ForeColor = System.Drawing.Color.White
        Label11T.Location = New System.Drawing.Point(362, 114)
        Label11T.Name = "Label11T"
        Label11T.Size = New System.Drawing.Size(53, 19)
        Label11T.TabIndex = 131
        Label11T.Text = "N, шт.:"
        '
        'Button9T
        '
        Button9T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button9T.BackgroundImage = CType(resources.GetObject("Button9T.BackgroundImage"), System.Drawing.Image)
        Button9T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button9T.Location = New System.Drawing.Point(490, 110)
        Button9T.Name = "Button9T"
        Button9T.Size = New System.Drawing.Size(27, 27)
        Button9T.TabIndex = 130
        ToolTip1.SetToolTip(Button9T, "Добавить плиту!")
        Button9T.UseVisualStyleBackColor = True
        '
        'ComboBox6T
        '
        ComboBox6T.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox6T.BackColor = System.Drawing.Color.White
        ComboBox6T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox6T.ForeColor = System.Drawing.Color.Black
        ComboBox6T.FormattingEnabled = True
        ComboBox6T.Location = New System.Drawing.Point(70, 110)
        ComboBox6T.Name = "ComboBox6T"
        ComboBox6T.Size = New System.Drawing.Size(287, 27)
        ComboBox6T.Sorted = True
        ComboBox6T.TabIndex = 129
        '
        'Label10T
        '
        Label10T.AutoSize = True
        Label10T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label10T.ForeColor = System.Drawing.Color.White
        Label10T.Location = New System.Drawing.Point(5, 113)
        Label10T.Name = "Label10T"
        Label10T.Size = New System.Drawing.Size(54, 19)
        Label10T.TabIndex = 128
        Label10T.Text = "Плита:"
        '
        'TextBox5T
        '
        TextBox5T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBox5T.BackColor = System.Drawing.Color.White
        TextBox5T.ForeColor = System.Drawing.Color.Black
        TextBox5T.Location = New System.Drawing.Point(424, 80)
        TextBox5T.Name = "TextBox5T"
        TextBox5T.Size = New System.Drawing.Size(60, 26)
        TextBox5T.TabIndex = 127
        TextBox5T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button8T
        '
        Button8T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button8T.BackgroundImage = CType(resources.GetObject("Button8T.BackgroundImage"), System.Drawing.Image)
        Button8T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button8T.Location = New System.Drawing.Point(490, 80)
        Button8T.Name = "Button8T"
        Button8T.Size = New System.Drawing.Size(27, 27)
        Button8T.TabIndex = 126
        ToolTip1.SetToolTip(Button8T, "Добавить слой!")
        Button8T.UseVisualStyleBackColor = True
        '
        'Label9T
        '
        Label9T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label9T.AutoSize = True
        Label9T.ForeColor = System.Drawing.Color.White
        Label9T.Location = New System.Drawing.Point(362, 83)
        Label9T.Name = "Label9T"
        Label9T.Size = New System.Drawing.Size(47, 19)
        Label9T.TabIndex = 125
        Label9T.Text = "S, м2:"
        '
        'ComboBox5T
        '
        ComboBox5T.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox5T.BackColor = System.Drawing.Color.White
        ComboBox5T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox5T.ForeColor = System.Drawing.Color.Black
        ComboBox5T.FormattingEnabled = True
        ComboBox5T.Location = New System.Drawing.Point(70, 80)
        ComboBox5T.Name = "ComboBox5T"
        ComboBox5T.Size = New System.Drawing.Size(287, 27)
        ComboBox5T.Sorted = True
        ComboBox5T.TabIndex = 124
        '
        'Label8T
        '
        Label8T.AutoSize = True
        Label8T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label8T.ForeColor = System.Drawing.Color.White
        Label8T.Location = New System.Drawing.Point(5, 83)
        Label8T.Name = "Label8T"
        Label8T.Size = New System.Drawing.Size(48, 19)
        Label8T.TabIndex = 123
        Label8T.Text = "Слой:"
        '
        'TextBox4T
        '
        TextBox4T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBox4T.BackColor = System.Drawing.Color.White
        TextBox4T.ForeColor = System.Drawing.Color.Black
        TextBox4T.Location = New System.Drawing.Point(424, 20)
        TextBox4T.Name = "TextBox4T"
        TextBox4T.Size = New System.Drawing.Size(60, 26)
        TextBox4T.TabIndex = 122
        TextBox4T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7T
        '
        Label7T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label7T.AutoSize = True
        Label7T.ForeColor = System.Drawing.Color.White
        Label7T.Location = New System.Drawing.Point(362, 24)
        Label7T.Name = "Label7T"
        Label7T.Size = New System.Drawing.Size(53, 19)
        Label7T.TabIndex = 121
        Label7T.Text = "N, шт.:"
        '
        'Button7T
        '
        Button7T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button7T.BackgroundImage = CType(resources.GetObject("Button7T.BackgroundImage"), System.Drawing.Image)
        Button7T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button7T.Location = New System.Drawing.Point(490, 20)
        Button7T.Name = "Button7T"
        Button7T.Size = New System.Drawing.Size(27, 27)
        Button7T.TabIndex = 120
        ToolTip1.SetToolTip(Button7T, "Добавить провод/кабель!")
        Button7T.UseVisualStyleBackColor = True
        '
        'ComboBox4T
        '
        ComboBox4T.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox4T.BackColor = System.Drawing.Color.White
        ComboBox4T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox4T.ForeColor = System.Drawing.Color.Black
        ComboBox4T.FormattingEnabled = True
        ComboBox4T.Location = New System.Drawing.Point(70, 20)
        ComboBox4T.Name = "ComboBox4T"
        ComboBox4T.Size = New System.Drawing.Size(287, 27)
        ComboBox4T.TabIndex = 119
        '
        'Label6T
        '
        Label6T.AutoSize = True
        Label6T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label6T.ForeColor = System.Drawing.Color.White
        Label6T.Location = New System.Drawing.Point(5, 22)
        Label6T.Name = "Label6T"
        Label6T.Size = New System.Drawing.Size(60, 19)
        Label6T.TabIndex = 118
        Label6T.Text = "Кабель:"
        '
        'ComboBox1T
        '
        ComboBox1T.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox1T.BackColor = System.Drawing.Color.White
        ComboBox1T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox1T.ForeColor = System.Drawing.Color.Black
        ComboBox1T.FormattingEnabled = True
        ComboBox1T.Location = New System.Drawing.Point(151, 0)
        ComboBox1T.Name = "ComboBox1T"
        ComboBox1T.Size = New System.Drawing.Size(234, 27)
        ComboBox1T.Sorted = True
        ComboBox1T.TabIndex = 1
        '
        'GroupBox1T
        '
        GroupBox1T.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupBox1T.Controls.Add(Label5T)
        GroupBox1T.Controls.Add(Label4T)
        GroupBox1T.Controls.Add(TextBox3T)
        GroupBox1T.Controls.Add(TextBox2T)
        GroupBox1T.Controls.Add(TextBox1T)
        GroupBox1T.Controls.Add(Label3T)
        GroupBox1T.Controls.Add(ComboBox3T)
        GroupBox1T.Controls.Add(Label2T)
        GroupBox1T.Controls.Add(Button6T)
        GroupBox1T.Controls.Add(Button5T)
        GroupBox1T.Controls.Add(ComboBox2T)
        GroupBox1T.ForeColor = System.Drawing.Color.White
        GroupBox1T.Location = New System.Drawing.Point(1, 33)
        GroupBox1T.Name = "GroupBox1T"
        GroupBox1T.Size = New System.Drawing.Size(524, 120)
        GroupBox1T.TabIndex = 113
        GroupBox1T.TabStop = False
        GroupBox1T.Text = "Участок траншеи:"
        '
        'Label5T
        '
        Label5T.AutoSize = True
        Label5T.ForeColor = System.Drawing.Color.White
        Label5T.Location = New System.Drawing.Point(304, 86)
        Label5T.Name = "Label5T"
        Label5T.Size = New System.Drawing.Size(114, 19)
        Label5T.TabIndex = 122
        Label5T.Text = "Ширина №2, м:"
        Label5T.Visible = False
        '
        'Label4T
        '
        Label4T.AutoSize = True
        Label4T.ForeColor = System.Drawing.Color.White
        Label4T.Location = New System.Drawing.Point(304, 54)
        Label4T.Name = "Label4T"
        Label4T.Size = New System.Drawing.Size(87, 19)
        Label4T.TabIndex = 121
        Label4T.Text = "Ширина, м:"
        '
        'TextBox3T
        '
        TextBox3T.BackColor = System.Drawing.Color.Green
        TextBox3T.Enabled = False
        TextBox3T.ForeColor = System.Drawing.Color.Black
        TextBox3T.Location = New System.Drawing.Point(425, 83)
        TextBox3T.Name = "TextBox3T"
        TextBox3T.Size = New System.Drawing.Size(90, 26)
        TextBox3T.TabIndex = 120
        TextBox3T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox2T
        '
        TextBox2T.BackColor = System.Drawing.Color.White
        TextBox2T.ForeColor = System.Drawing.Color.Black
        TextBox2T.Location = New System.Drawing.Point(425, 51)
        TextBox2T.Name = "TextBox2T"
        TextBox2T.Size = New System.Drawing.Size(90, 26)
        TextBox2T.TabIndex = 119
        TextBox2T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox1T
        '
        TextBox1T.BackColor = System.Drawing.Color.White
        TextBox1T.ForeColor = System.Drawing.Color.Black
        TextBox1T.Location = New System.Drawing.Point(425, 19)
        TextBox1T.Name = "TextBox1T"
        TextBox1T.Size = New System.Drawing.Size(90, 26)
        TextBox1T.TabIndex = 118
        TextBox1T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3T
        '
        Label3T.AutoSize = True
        Label3T.ForeColor = System.Drawing.Color.White
        Label3T.Location = New System.Drawing.Point(304, 22)
        Label3T.Name = "Label3T"
        Label3T.Size = New System.Drawing.Size(80, 19)
        Label3T.TabIndex = 117
        Label3T.Text = "Высота, м:"
        '
        'ComboBox3T
        '
        ComboBox3T.BackColor = System.Drawing.Color.White
        ComboBox3T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox3T.ForeColor = System.Drawing.Color.Black
        ComboBox3T.FormattingEnabled = True
        ComboBox3T.Items.AddRange(New Object() {"Прямоугольник", "Трапеция"})
        ComboBox3T.Location = New System.Drawing.Point(6, 72)
        ComboBox3T.Name = "ComboBox3T"
        ComboBox3T.Size = New System.Drawing.Size(256, 27)
        ComboBox3T.TabIndex = 116
        '
        'Label2T
        '
        Label2T.AutoSize = True
        Label2T.ForeColor = System.Drawing.Color.White
        Label2T.Location = New System.Drawing.Point(6, 50)
        Label2T.Name = "Label2T"
        Label2T.Size = New System.Drawing.Size(93, 19)
        Label2T.TabIndex = 115
        Label2T.Text = "Вид участка:"
        '
        'Button6T
        '
        Button6T.BackgroundImage = CType(resources.GetObject("Button6T.BackgroundImage"), System.Drawing.Image)
        Button6T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button6T.Location = New System.Drawing.Point(235, 20)
        Button6T.Name = "Button6T"
        Button6T.Size = New System.Drawing.Size(27, 27)
        Button6T.TabIndex = 114
        ToolTip1.SetToolTip(Button6T, "Удалить участок!")
        Button6T.UseVisualStyleBackColor = True
        '
        'Button5T
        '
        Button5T.BackgroundImage = CType(resources.GetObject("Button5T.BackgroundImage"), System.Drawing.Image)
        Button5T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button5T.Location = New System.Drawing.Point(207, 20)
        Button5T.Name = "Button5T"
        Button5T.Size = New System.Drawing.Size(27, 27)
        Button5T.TabIndex = 113
        ToolTip1.SetToolTip(Button5T, "Добавить участок!")
        Button5T.UseVisualStyleBackColor = True
        '
        'ComboBox2T
        '
        ComboBox2T.BackColor = System.Drawing.Color.White
        ComboBox2T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox2T.ForeColor = System.Drawing.Color.Black
        ComboBox2T.FormattingEnabled = True
        ComboBox2T.Location = New System.Drawing.Point(5, 20)
        ComboBox2T.Name = "ComboBox2T"
        ComboBox2T.Size = New System.Drawing.Size(200, 27)
        ComboBox2T.TabIndex = 2
        '
        'Button1T
        '
        Button1T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button1T.BackgroundImage = CType(resources.GetObject("Button1T.BackgroundImage"), System.Drawing.Image)
        Button1T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button1T.Location = New System.Drawing.Point(387, 0)
        Button1T.Name = "Button1T"
        Button1T.Size = New System.Drawing.Size(27, 27)
        Button1T.TabIndex = 112
        ToolTip1.SetToolTip(Button1T, "Добавить траншею!")
        Button1T.UseVisualStyleBackColor = True
        '
        'Button4T
        '
        Button4T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button4T.BackgroundImage = CType(resources.GetObject("Button4T.BackgroundImage"), System.Drawing.Image)
        Button4T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button4T.Location = New System.Drawing.Point(471, 0)
        Button4T.Name = "Button4T"
        Button4T.Size = New System.Drawing.Size(27, 27)
        Button4T.TabIndex = 111
        ToolTip1.SetToolTip(Button4T, "Удалить траншею!")
        Button4T.UseVisualStyleBackColor = True
        '
        'Button3T
        '
        Button3T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button3T.BackgroundImage = CType(resources.GetObject("Button3T.BackgroundImage"), System.Drawing.Image)
        Button3T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button3T.Location = New System.Drawing.Point(443, 0)
        Button3T.Name = "Button3T"
        Button3T.Size = New System.Drawing.Size(27, 27)
        Button3T.TabIndex = 110
        ToolTip1.SetToolTip(Button3T, "Сохранить траншею как!")
        Button3T.UseVisualStyleBackColor = True
        '
        'Button2T
        '
        Button2T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button2T.BackgroundImage = CType(resources.GetObject("Button2T.BackgroundImage"), System.Drawing.Image)
        Button2T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button2T.Location = New System.Drawing.Point(415, 0)
        Button2T.Name = "Button2T"
        Button2T.Size = New System.Drawing.Size(27, 27)
        Button2T.TabIndex = 109
        ToolTip1.SetToolTip(Button2T, "Сохранить изменения в траншее!")
        Button2T.UseVisualStyleBackColor = True
        '
        'Label1T
        '
        Label1T.AutoSize = True
        Label1T.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label1T.ForeColor = System.Drawing.Color.White
        Label1T.Location = New System.Drawing.Point(3, 3)
        Label1T.Name = "Label1T"
        Label1T.Size = New System.Drawing.Size(150, 19)
        Label1T.TabIndex = 0
        Label1T.Text = "Название траншеи:"
        '
        'SplitContainer2T
        '
        SplitContainer2T.BackColor = System.Drawing.Color.White
        SplitContainer2T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SplitContainer2T.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer2T.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        SplitContainer2T.Location = New System.Drawing.Point(0, 0)
        SplitContainer2T.Name = "SplitContainer2T"
        SplitContainer2T.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2T.Panel1
        '
        SplitContainer2T.Panel1.BackColor = System.Drawing.Color.Green
        SplitContainer2T.Panel1.Controls.Add(SplitContainer3T)
        SplitContainer2T.Panel1MinSize = 300
        '
        'SplitContainer2T.Panel2
        '
        SplitContainer2T.Panel2.BackColor = System.Drawing.Color.Green
        SplitContainer2T.Panel2.Controls.Add(DataGridView2T)
        SplitContainer2T.Panel2MinSize = 150
        SplitContainer2T.Size = New System.Drawing.Size(531, 637)
        SplitContainer2T.SplitterDistance = 364
        SplitContainer2T.SplitterWidth = 3
        SplitContainer2T.TabIndex = 0
        '
        'SplitContainer3T
        '
        SplitContainer3T.BackColor = System.Drawing.Color.White
        SplitContainer3T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SplitContainer3T.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer3T.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        SplitContainer3T.Location = New System.Drawing.Point(0, 0)
        SplitContainer3T.Name = "SplitContainer3T"
        '
        'SplitContainer3T.Panel1
        '
        SplitContainer3T.Panel1.BackColor = System.Drawing.Color.Green
        SplitContainer3T.Panel1.Controls.Add(Button16)
        SplitContainer3T.Panel1.Controls.Add(Button12T)
        SplitContainer3T.Panel1.Controls.Add(Button11T)
        SplitContainer3T.Panel1.Controls.Add(Button10T)
        SplitContainer3T.Panel1.Controls.Add(PictureBox1T)
        SplitContainer3T.Panel1MinSize = 150
        '
        'SplitContainer3T.Panel2
        '
        SplitContainer3T.Panel2.BackColor = System.Drawing.Color.Green
        SplitContainer3T.Panel2.Controls.Add(GroupBox6)
        SplitContainer3T.Panel2MinSize = 260
        SplitContainer3T.Size = New System.Drawing.Size(531, 364)
        SplitContainer3T.SplitterDistance = 267
        SplitContainer3T.SplitterWidth = 3
        SplitContainer3T.TabIndex = 1
        '
        'Button16
        '
        Button16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button16.BackColor = System.Drawing.Color.White
        Button16.BackgroundImage = CType(resources.GetObject("Button16.BackgroundImage"), System.Drawing.Image)
        Button16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button16.Location = New System.Drawing.Point(234, 3)
        Button16.Name = "Button16"
        Button16.Size = New System.Drawing.Size(27, 27)
        Button16.TabIndex = 117
        ToolTip1.SetToolTip(Button16, "Открыть чертеж dwg!")
        Button16.UseVisualStyleBackColor = False
        Button16.Visible = False
        '
        'Button12T
        '
        Button12T.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button12T.BackColor = System.Drawing.Color.White
        Button12T.BackgroundImage = CType(resources.GetObject("Button12T.BackgroundImage"), System.Drawing.Image)
        Button12T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button12T.Location = New System.Drawing.Point(234, 330)
        Button12T.Name = "Button12T"
        Button12T.Size = New System.Drawing.Size(27, 27)
        Button12T.TabIndex = 115
        Button12T.UseVisualStyleBackColor = False
        '
        'Button11T
        '
        Button11T.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button11T.BackColor = System.Drawing.Color.White
        Button11T.BackgroundImage = CType(resources.GetObject("Button11T.BackgroundImage"), System.Drawing.Image)
        Button11T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button11T.Location = New System.Drawing.Point(168, 330)
        Button11T.Name = "Button11T"
        Button11T.Size = New System.Drawing.Size(27, 27)
        Button11T.TabIndex = 114
        ToolTip1.SetToolTip(Button11T, "Добавить/обновить изображение траншеи!")
        Button11T.UseVisualStyleBackColor = False
        '
        'Button10T
        '
        Button10T.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button10T.BackColor = System.Drawing.Color.White
        Button10T.BackgroundImage = CType(resources.GetObject("Button10T.BackgroundImage"), System.Drawing.Image)
        Button10T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button10T.Location = New System.Drawing.Point(201, 330)
        Button10T.Name = "Button10T"
        Button10T.Size = New System.Drawing.Size(27, 27)
        Button10T.TabIndex = 113
        ToolTip1.SetToolTip(Button10T, "Удалить изображение траншеи!")
        Button10T.UseVisualStyleBackColor = False
        '
        'PictureBox1T
        '
        PictureBox1T.BackColor = System.Drawing.Color.White
        PictureBox1T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox1T.Dock = System.Windows.Forms.DockStyle.Fill
        PictureBox1T.Location = New System.Drawing.Point(0, 0)
        PictureBox1T.Name = "PictureBox1T"
        PictureBox1T.Size = New System.Drawing.Size(263, 360)
        PictureBox1T.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox1T.TabIndex = 15
        PictureBox1T.TabStop = False
        '
        'GroupBox6
        '
        GroupBox6.BackColor = System.Drawing.Color.Green
        GroupBox6.Controls.Add(TextBox24T)
        GroupBox6.Controls.Add(Label24T)
        GroupBox6.Controls.Add(TextBox23T)
        GroupBox6.Controls.Add(CheckBox1T)
        GroupBox6.Controls.Add(TextBox22T)
        GroupBox6.Controls.Add(Label22T)
        GroupBox6.Controls.Add(TextBox21T)
        GroupBox6.Controls.Add(Label21T)
        GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        GroupBox6.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox6.ForeColor = System.Drawing.Color.White
        GroupBox6.Location = New System.Drawing.Point(0, 0)
        GroupBox6.Name = "GroupBox6"
        GroupBox6.Size = New System.Drawing.Size(257, 360)
        GroupBox6.TabIndex = 119
        GroupBox6.TabStop = False
        GroupBox6.Text = "Параметры для построения трубы:"
        '
        'TextBox24T
        '
        TextBox24T.BackColor = System.Drawing.Color.White
        TextBox24T.Dock = System.Windows.Forms.DockStyle.Top
        TextBox24T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox24T.ForeColor = System.Drawing.Color.Black
        TextBox24T.Location = New System.Drawing.Point(3, 181)
        TextBox24T.MaximumSize = New System.Drawing.Size(150, 26)
        TextBox24T.Name = "TextBox24T"
        TextBox24T.Size = New System.Drawing.Size(150, 26)
        TextBox24T.TabIndex = 130
        TextBox24T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24T
        '
        Label24T.AutoSize = True
        Label24T.Dock = System.Windows.Forms.DockStyle.Top
        Label24T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label24T.ForeColor = System.Drawing.Color.White
        Label24T.Location = New System.Drawing.Point(3, 162)
        Label24T.Name = "Label24T"
        Label24T.Size = New System.Drawing.Size(187, 19)
        Label24T.TabIndex = 129
        Label24T.Text = "Высота трубного блока, м:"
        '
        'TextBox23T
        '
        TextBox23T.BackColor = System.Drawing.Color.Green
        TextBox23T.Dock = System.Windows.Forms.DockStyle.Top
        TextBox23T.Enabled = False
        TextBox23T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox23T.ForeColor = System.Drawing.Color.Black
        TextBox23T.Location = New System.Drawing.Point(3, 136)
        TextBox23T.MaximumSize = New System.Drawing.Size(150, 26)
        TextBox23T.Name = "TextBox23T"
        TextBox23T.Size = New System.Drawing.Size(150, 26)
        TextBox23T.TabIndex = 128
        TextBox23T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBox1T
        '
        CheckBox1T.AutoSize = True
        CheckBox1T.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox1T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CheckBox1T.Location = New System.Drawing.Point(3, 108)
        CheckBox1T.Name = "CheckBox1T"
        CheckBox1T.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        CheckBox1T.Size = New System.Drawing.Size(251, 28)
        CheckBox1T.TabIndex = 127
        CheckBox1T.Text = "Футляр диаметром, мм"
        CheckBox1T.UseVisualStyleBackColor = True
        '
        'TextBox22T
        '
        TextBox22T.BackColor = System.Drawing.Color.White
        TextBox22T.Dock = System.Windows.Forms.DockStyle.Top
        TextBox22T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox22T.ForeColor = System.Drawing.Color.Black
        TextBox22T.Location = New System.Drawing.Point(3, 82)
        TextBox22T.MaximumSize = New System.Drawing.Size(150, 26)
        TextBox22T.Name = "TextBox22T"
        TextBox22T.Size = New System.Drawing.Size(150, 26)
        TextBox22T.TabIndex = 126
        TextBox22T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22T
        '
        Label22T.AutoSize = True
        Label22T.Dock = System.Windows.Forms.DockStyle.Top
        Label22T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label22T.ForeColor = System.Drawing.Color.White
        Label22T.Location = New System.Drawing.Point(3, 63)
        Label22T.Name = "Label22T"
        Label22T.Size = New System.Drawing.Size(133, 19)
        Label22T.TabIndex = 125
        Label22T.Text = "Выступ трубы, мм"
        '
        'TextBox21T
        '
        TextBox21T.BackColor = System.Drawing.Color.White
        TextBox21T.ContextMenuStrip = ContextMenuStrip4
        TextBox21T.Dock = System.Windows.Forms.DockStyle.Top
        TextBox21T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox21T.ForeColor = System.Drawing.Color.Black
        TextBox21T.Location = New System.Drawing.Point(3, 37)
        TextBox21T.Name = "TextBox21T"
        TextBox21T.Size = New System.Drawing.Size(251, 26)
        TextBox21T.TabIndex = 124
        TextBox21T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStrip4
        '
        ContextMenuStrip4.BackColor = System.Drawing.Color.White
        ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem6})
        ContextMenuStrip4.Name = "ContextMenuStrip1"
        ContextMenuStrip4.Size = New System.Drawing.Size(138, 26)
        '
        'ToolStripMenuItem6
        '
        ToolStripMenuItem6.BackColor = System.Drawing.Color.White
        ToolStripMenuItem6.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem6.Image = CType(resources.GetObject("ToolStripMenuItem6.Image"), System.Drawing.Image)
        ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        ToolStripMenuItem6.Size = New System.Drawing.Size(137, 22)
        ToolStripMenuItem6.Text = "Добавить - "
        '
        'Label21T
        '
        Label21T.AutoSize = True
        Label21T.Dock = System.Windows.Forms.DockStyle.Top
        Label21T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label21T.ForeColor = System.Drawing.Color.White
        Label21T.Location = New System.Drawing.Point(3, 18)
        Label21T.Name = "Label21T"
        Label21T.Size = New System.Drawing.Size(220, 19)
        Label21T.TabIndex = 123
        Label21T.Text = "Наименование трубного блока:"
        '
        'DataGridView2T
        '
        DataGridView2T.AllowUserToAddRows = False
        DataGridView2T.AllowUserToDeleteRows = False
        DataGridView2T.AllowUserToResizeRows = False
        DataGridViewCellStyle32.BackColor = System.Drawing.Color.White
        DataGridView2T.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle32
        DataGridView2T.BackgroundColor = System.Drawing.Color.White
        DataGridView2T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView2T.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle33.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView2T.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle33
        DataGridView2T.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView2T.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn21, DataGridViewTextBoxColumn22, DataGridViewCheckBoxColumn1, DataGridViewTextBoxColumn23, DataGridViewTextBoxColumn24, DataGridViewTextBoxColumn25, DataGridViewTextBoxColumn26, DataGridViewTextBoxColumn27, DataGridViewCheckBoxColumn2, DataGridViewImageColumn3, DataGridViewTextBoxColumn28, DataGridViewTextBoxColumn29, Column11, DataGridViewImageColumn4})
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView2T.DefaultCellStyle = DataGridViewCellStyle34
        DataGridView2T.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView2T.EnableHeadersVisualStyles = False
        DataGridView2T.GridColor = System.Drawing.Color.Black
        DataGridView2T.Location = New System.Drawing.Point(0, 0)
        DataGridView2T.Name = "DataGridView2T"
        DataGridView2T.RowHeadersVisible = False
        DataGridView2T.RowHeadersWidth = 10
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle35.BackColor = System.Drawing.Color.White
        DataGridView2T.RowsDefaultCellStyle = DataGridViewCellStyle35
        DataGridView2T.Size = New System.Drawing.Size(527, 266)
        DataGridView2T.TabIndex = 116
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle36
        DataGridViewTextBoxColumn21.Frozen = True
        DataGridViewTextBoxColumn21.HeaderText = "№"
        DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        DataGridViewTextBoxColumn21.ReadOnly = True
        DataGridViewTextBoxColumn21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn21.ToolTipText = "Номер участка"
        DataGridViewTextBoxColumn21.Width = 40
        '
        'DataGridViewTextBoxColumn22
        '
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle37.NullValue = Nothing
        DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle37
        DataGridViewTextBoxColumn22.Frozen = True
        DataGridViewTextBoxColumn22.HeaderText = "Итоговая спецификация"
        DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        DataGridViewTextBoxColumn22.ReadOnly = True
        DataGridViewTextBoxColumn22.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn22.ToolTipText = "Наименование позиции"
        DataGridViewTextBoxColumn22.Width = 200
        '
        'DataGridViewCheckBoxColumn1
        '
        DataGridViewCheckBoxColumn1.HeaderText = ""
        DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        DataGridViewCheckBoxColumn1.ToolTipText = "Использование в спецификации"
        DataGridViewCheckBoxColumn1.Width = 30
        '
        'DataGridViewTextBoxColumn23
        '
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle38
        DataGridViewTextBoxColumn23.HeaderText = "Sрасч, м2"
        DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        DataGridViewTextBoxColumn23.ReadOnly = True
        DataGridViewTextBoxColumn23.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn23.ToolTipText = "Расчетная площадь"
        DataGridViewTextBoxColumn23.Width = 80
        '
        'DataGridViewTextBoxColumn24
        '
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle39
        DataGridViewTextBoxColumn24.HeaderText = "N, шт."
        DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        DataGridViewTextBoxColumn24.ReadOnly = True
        DataGridViewTextBoxColumn24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn24.ToolTipText = "Количество"
        DataGridViewTextBoxColumn24.Width = 60
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle40
        DataGridViewTextBoxColumn25.HeaderText = "Ед.изм."
        DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        DataGridViewTextBoxColumn25.ReadOnly = True
        DataGridViewTextBoxColumn25.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewTextBoxColumn25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn25.ToolTipText = "Единица измерения"
        DataGridViewTextBoxColumn25.Width = 80
        '
        'DataGridViewTextBoxColumn26
        '
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle41
        DataGridViewTextBoxColumn26.HeaderText = "Через, м"
        DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        DataGridViewTextBoxColumn26.ReadOnly = True
        DataGridViewTextBoxColumn26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn26.ToolTipText = "Количество через определенный участок"
        DataGridViewTextBoxColumn26.Width = 70
        '
        'DataGridViewTextBoxColumn27
        '
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn27.DefaultCellStyle = DataGridViewCellStyle42
        DataGridViewTextBoxColumn27.HeaderText = "Объемы работ"
        DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        DataGridViewTextBoxColumn27.ReadOnly = True
        DataGridViewTextBoxColumn27.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn27.ToolTipText = "Наименование для объема работ"
        DataGridViewTextBoxColumn27.Width = 200
        '
        'DataGridViewCheckBoxColumn2
        '
        DataGridViewCheckBoxColumn2.HeaderText = ""
        DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        DataGridViewCheckBoxColumn2.ToolTipText = "Использование в ведомости объемов"
        DataGridViewCheckBoxColumn2.Width = 30
        '
        'DataGridViewImageColumn3
        '
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle43.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle43.NullValue = Nothing
        DataGridViewImageColumn3.DefaultCellStyle = DataGridViewCellStyle43
        DataGridViewImageColumn3.HeaderText = ""
        DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        DataGridViewImageColumn3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn3.ToolTipText = "Удалить строку"
        DataGridViewImageColumn3.Visible = False
        DataGridViewImageColumn3.Width = 30
        '
        'DataGridViewTextBoxColumn28
        '
        DataGridViewTextBoxColumn28.HeaderText = "Column4"
        DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        DataGridViewTextBoxColumn28.Visible = False
        '
        'DataGridViewTextBoxColumn29
        '
        DataGridViewTextBoxColumn29.HeaderText = "Column5"
        DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        DataGridViewTextBoxColumn29.Visible = False
        '
        'Column11
        '
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle52.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle52.ForeColor = System.Drawing.Color.Black
        Column11.DefaultCellStyle = DataGridViewCellStyle52
        Column11.HeaderText = "Раздел"
        Column11.Name = "Column11"
        Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column11.ToolTipText = "Раздел спецификации"
        '
        'DataGridViewImageColumn4
        '
        DataGridViewImageColumn4.HeaderText = ""
        DataGridViewImageColumn4.Image = CType(resources.GetObject("DataGridViewImageColumn4.Image"), System.Drawing.Image)
        DataGridViewImageColumn4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        DataGridViewImageColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn4.ToolTipText = "Информация по позиции"
        DataGridViewImageColumn4.Width = 30
        '
        'TabPage3
        '
        TabPage3.BackColor = System.Drawing.Color.Green
        TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage3.Controls.Add(SplitContainerD)
        TabPage3.Location = New System.Drawing.Point(4, 31)
        TabPage3.Name = "TabPage3"
        TabPage3.Padding = New System.Windows.Forms.Padding(3)
        TabPage3.Size = New System.Drawing.Size(1076, 647)
        TabPage3.TabIndex = 2
        TabPage3.Text = "Пересечение дороги"
        '
        'SplitContainerD
        '
        SplitContainerD.BackColor = System.Drawing.Color.White
        SplitContainerD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SplitContainerD.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainerD.Location = New System.Drawing.Point(3, 3)
        SplitContainerD.Name = "SplitContainerD"
        '
        'SplitContainerD.Panel1
        '
        SplitContainerD.Panel1.BackColor = System.Drawing.Color.Green
        SplitContainerD.Panel1.Controls.Add(Button13D)
        SplitContainerD.Panel1.Controls.Add(DataGridView1D)
        SplitContainerD.Panel1.Controls.Add(GroupBox2D)
        SplitContainerD.Panel1.Controls.Add(ComboBox1D)
        SplitContainerD.Panel1.Controls.Add(GroupBox1D)
        SplitContainerD.Panel1.Controls.Add(Button1D)
        SplitContainerD.Panel1.Controls.Add(Button4D)
        SplitContainerD.Panel1.Controls.Add(Button3D)
        SplitContainerD.Panel1.Controls.Add(Button2D)
        SplitContainerD.Panel1.Controls.Add(Label38)
        SplitContainerD.Panel1MinSize = 530
        '
        'SplitContainerD.Panel2
        '
        SplitContainerD.Panel2.BackColor = System.Drawing.Color.Green
        SplitContainerD.Panel2.Controls.Add(SplitContainer2D)
        SplitContainerD.Panel2MinSize = 400
        SplitContainerD.Size = New System.Drawing.Size(1066, 637)
        SplitContainerD.SplitterDistance = 532
        SplitContainerD.SplitterWidth = 3
        SplitContainerD.TabIndex = 2
        '
        'Button13D
        '
        Button13D.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button13D.BackgroundImage = CType(resources.GetObject("Button13D.BackgroundImage"), System.Drawing.Image)
        Button13D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button13D.Location = New System.Drawing.Point(499, 0)
        Button13D.Name = "Button13D"
        Button13D.Size = New System.Drawing.Size(27, 27)
        Button13D.TabIndex = 116
        ToolTip1.SetToolTip(Button13D, "Первоначальное состояние траншеи!")
        Button13D.UseVisualStyleBackColor = True
        '
        'DataGridView1D
        '
        DataGridView1D.AllowUserToAddRows = False
        DataGridView1D.AllowUserToDeleteRows = False
        DataGridView1D.AllowUserToResizeRows = False
        DataGridViewCellStyle48.BackColor = System.Drawing.Color.White
        DataGridView1D.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle48
        DataGridView1D.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridView1D.BackgroundColor = System.Drawing.Color.White
        DataGridView1D.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView1D.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle49.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle49.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle49.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle49.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle49.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle49.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView1D.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle49
        DataGridView1D.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView1D.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn30, DataGridViewTextBoxColumn31, DataGridViewTextBoxColumn32, DataGridViewTextBoxColumn33, DataGridViewComboBoxColumn3, DataGridViewTextBoxColumn34, DataGridViewTextBoxColumn35, DataGridViewImageColumn5, DataGridViewTextBoxColumn36, DataGridViewTextBoxColumn37})
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle50.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle50.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle50.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle50.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle50.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView1D.DefaultCellStyle = DataGridViewCellStyle50
        DataGridView1D.EnableHeadersVisualStyles = False
        DataGridView1D.GridColor = System.Drawing.Color.Black
        DataGridView1D.Location = New System.Drawing.Point(3, 366)
        DataGridView1D.Name = "DataGridView1D"
        DataGridView1D.RowHeadersVisible = False
        DataGridView1D.RowHeadersWidth = 10
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.White
        DataGridView1D.RowsDefaultCellStyle = DataGridViewCellStyle51
        DataGridView1D.Size = New System.Drawing.Size(522, 264)
        DataGridView1D.TabIndex = 115
        '
        'DataGridViewTextBoxColumn30
        '
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle44
        DataGridViewTextBoxColumn30.Frozen = True
        DataGridViewTextBoxColumn30.HeaderText = "№"
        DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        DataGridViewTextBoxColumn30.ReadOnly = True
        DataGridViewTextBoxColumn30.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn30.ToolTipText = "Номер"
        DataGridViewTextBoxColumn30.Width = 40
        '
        'DataGridViewTextBoxColumn31
        '
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle45.NullValue = Nothing
        DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle45
        DataGridViewTextBoxColumn31.Frozen = True
        DataGridViewTextBoxColumn31.HeaderText = "Спецификация"
        DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        DataGridViewTextBoxColumn31.ReadOnly = True
    End Sub

End Class
