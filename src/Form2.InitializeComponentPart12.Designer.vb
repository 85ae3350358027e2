Partial Class Form2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart12()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.Label71.Location = New System.Drawing.Point(114, 5)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(39, 19)
        Me.Label71.TabIndex = 20
        Me.Label71.Text = "Где: "
        '
        'PictureBox16
        '
        Me.PictureBox16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(-2, -2)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(110, 55)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox16.TabIndex = 2
        Me.PictureBox16.TabStop = False
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label69.Location = New System.Drawing.Point(484, 338)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(20, 19)
        Me.Label69.TabIndex = 40
        Me.Label69.Text = "Н"
        '
        'TextBox33
        '
        Me.TextBox33.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox33.ForeColor = System.Drawing.Color.Black
        Me.TextBox33.Location = New System.Drawing.Point(413, 335)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(65, 26)
        Me.TextBox33.TabIndex = 39
        Me.TextBox33.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label68.Location = New System.Drawing.Point(357, 338)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(50, 19)
        Me.Label68.TabIndex = 38
        Me.Label68.Text = "Gэм ="
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label66.Location = New System.Drawing.Point(6, 407)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(18, 19)
        Me.Label66.TabIndex = 37
        Me.Label66.Text = "="
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(281, 407)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox9.TabIndex = 36
        Me.PictureBox9.TabStop = False
        Me.PictureBox9.Visible = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(250, 407)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox11.TabIndex = 35
        Me.PictureBox11.TabStop = False
        Me.PictureBox11.Visible = False
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label67.Location = New System.Drawing.Point(6, 379)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(18, 19)
        Me.Label67.TabIndex = 34
        Me.Label67.Text = "="
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(281, 376)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox14.TabIndex = 33
        Me.PictureBox14.TabStop = False
        Me.PictureBox14.Visible = False
        '
        'PictureBox15
        '
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(250, 376)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox15.TabIndex = 32
        Me.PictureBox15.TabStop = False
        Me.PictureBox15.Visible = False
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label65.Location = New System.Drawing.Point(6, 145)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(18, 19)
        Me.Label65.TabIndex = 31
        Me.Label65.Text = "="
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(185, 145)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox12.TabIndex = 30
        Me.PictureBox12.TabStop = False
        Me.PictureBox12.Visible = False
        '
        'PictureBox13
        '
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(154, 145)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox13.TabIndex = 29
        Me.PictureBox13.TabStop = False
        Me.PictureBox13.Visible = False
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label64.Location = New System.Drawing.Point(6, 117)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(18, 19)
        Me.Label64.TabIndex = 28
        Me.Label64.Text = "="
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label63.Location = New System.Drawing.Point(476, 490)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(199, 24)
        Me.Label63.TabIndex = 27
        Me.Label63.Text = "Выполни проверку!"
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(185, 114)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox10.TabIndex = 25
        Me.PictureBox10.TabStop = False
        Me.PictureBox10.Visible = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(154, 114)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox8.TabIndex = 23
        Me.PictureBox8.TabStop = False
        Me.PictureBox8.Visible = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label62.Location = New System.Drawing.Point(401, 263)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(18, 19)
        Me.Label62.TabIndex = 22
        Me.Label62.Text = "="
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(354, 260)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(41, 25)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox7.TabIndex = 21
        Me.PictureBox7.TabStop = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label61.Location = New System.Drawing.Point(401, 232)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(18, 19)
        Me.Label61.TabIndex = 20
        Me.Label61.Text = "="
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label60.Location = New System.Drawing.Point(314, 232)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(39, 19)
        Me.Label60.TabIndex = 19
        Me.Label60.Text = "Где: "
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(354, 229)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(41, 25)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox6.TabIndex = 18
        Me.PictureBox6.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(7, 224)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(301, 152)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 17
        Me.PictureBox4.TabStop = False
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label59.Location = New System.Drawing.Point(3, 202)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(615, 19)
        Me.Label59.TabIndex = 16
        Me.Label59.Text = "II. Проверка изоляторов и арматуры в натяжной гирлянде в нормальных режимах:"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label58.Location = New System.Drawing.Point(721, 121)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(20, 19)
        Me.Label58.TabIndex = 15
        Me.Label58.Text = "Н"
        '
        'TextBox24
        '
        Me.TextBox24.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox24.ForeColor = System.Drawing.Color.Black
        Me.TextBox24.Location = New System.Drawing.Point(650, 117)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(65, 26)
        Me.TextBox24.TabIndex = 14
        Me.TextBox24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label57.Location = New System.Drawing.Point(218, 121)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(426, 19)
        Me.Label57.TabIndex = 13
        Me.Label57.Text = "где: Gэм - разрушающая электромеханическая нагрузка: Gэм ="
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label56.Location = New System.Drawing.Point(669, 89)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(20, 19)
        Me.Label56.TabIndex = 12
        Me.Label56.Text = "Н"
        '
        'TextBox18
        '
        Me.TextBox18.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox18.ForeColor = System.Drawing.Color.Black
        Me.TextBox18.Location = New System.Drawing.Point(598, 85)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(65, 26)
        Me.TextBox18.TabIndex = 11
        Me.TextBox18.Text = "0"
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label55.Location = New System.Drawing.Point(218, 89)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(374, 19)
        Me.Label55.TabIndex = 10
        Me.Label55.Text = "где: Gи - нагрузка на изолятор от веса гирлянды: Gи ="
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(679, 13)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(128, 33)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(679, 50)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(123, 33)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 8
        Me.PictureBox5.TabStop = False
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label54.Location = New System.Drawing.Point(811, 57)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(18, 19)
        Me.Label54.TabIndex = 7
        Me.Label54.Text = "="
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label53.Location = New System.Drawing.Point(218, 57)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(418, 19)
        Me.Label53.TabIndex = 5
        Me.Label53.Text = "где: Gn - нагрузка на изолятор от веса провода, без гололёда:"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label52.Location = New System.Drawing.Point(811, 19)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(18, 19)
        Me.Label52.TabIndex = 4
        Me.Label52.Text = "="
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label38.Location = New System.Drawing.Point(218, 25)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(455, 19)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "где: Gг - наибольшая нагрузка на изолятор (при гололёде и ветре):"
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(7, 25)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(205, 87)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label35.Location = New System.Drawing.Point(3, 3)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(612, 19)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "I. Проверка изоляторов и арматуры в подвесной гирлянде в нормальных режимах:"
        '
        'TabPage16
        '
        Me.TabPage16.BackColor = System.Drawing.Color.White
        Me.TabPage16.Controls.Add(Me.Label119)
        Me.TabPage16.Controls.Add(Me.Button8)
        Me.TabPage16.Controls.Add(Me.Label105)
        Me.TabPage16.Controls.Add(Me.ComboBox16)
        Me.TabPage16.Controls.Add(Me.Label106)
        Me.TabPage16.Controls.Add(Me.TextBox29)
        Me.TabPage16.Controls.Add(Me.Label104)
        Me.TabPage16.Controls.Add(Me.PictureBox27)
        Me.TabPage16.Controls.Add(Me.Label103)
        Me.TabPage16.Controls.Add(Me.Label102)
        Me.TabPage16.Controls.Add(Me.ComboBox15)
        Me.TabPage16.Controls.Add(Me.Label101)
        Me.TabPage16.Controls.Add(Me.PictureBox26)
        Me.TabPage16.Controls.Add(Me.Label100)
        Me.TabPage16.Controls.Add(Me.TextBox21)
        Me.TabPage16.Controls.Add(Me.Label99)
        Me.TabPage16.Controls.Add(Me.Label98)
        Me.TabPage16.Controls.Add(Me.PictureBox25)
        Me.TabPage16.Controls.Add(Me.Label93)
        Me.TabPage16.Controls.Add(Me.ComboBox14)
        Me.TabPage16.Controls.Add(Me.Label97)
        Me.TabPage16.Controls.Add(Me.PictureBox24)
        Me.TabPage16.Controls.Add(Me.Label96)
        Me.TabPage16.Controls.Add(Me.Label95)
        Me.TabPage16.Controls.Add(Me.Label90)
        Me.TabPage16.Controls.Add(Me.Label94)
        Me.TabPage16.Controls.Add(Me.Label92)
        Me.TabPage16.Controls.Add(Me.Label91)
        Me.TabPage16.Controls.Add(Me.PictureBox23)
        Me.TabPage16.Controls.Add(Me.Label89)
        Me.TabPage16.ForeColor = System.Drawing.Color.Black
        Me.TabPage16.Location = New System.Drawing.Point(4, 28)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage16.Size = New System.Drawing.Size(1151, 574)
        Me.TabPage16.TabIndex = 3
        Me.TabPage16.Text = " Проверка опоры (ветер с гололёдом)"
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label119.Location = New System.Drawing.Point(500, 500)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(122, 19)
        Me.Label119.TabIndex = 91
        Me.Label119.Text = "Страница 1 из 6"
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button8.Location = New System.Drawing.Point(435, 465)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(250, 30)
        Me.Button8.TabIndex = 90
        Me.Button8.Text = "Следующая страница"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label105.Location = New System.Drawing.Point(222, 437)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(18, 19)
        Me.Label105.TabIndex = 89
        Me.Label105.Text = "="
        '
        'ComboBox16
        '
        Me.ComboBox16.BackColor = System.Drawing.Color.Silver
        Me.ComboBox16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox16.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox16.ForeColor = System.Drawing.Color.Black
        Me.ComboBox16.FormattingEnabled = True
        Me.ComboBox16.Location = New System.Drawing.Point(46, 435)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox16.Size = New System.Drawing.Size(170, 26)
        Me.ComboBox16.TabIndex = 88
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label106.Location = New System.Drawing.Point(8, 439)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(32, 19)
        Me.Label106.TabIndex = 87
        Me.Label106.Text = "для"
        '
        'TextBox29
        '
        Me.TextBox29.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox29.ForeColor = System.Drawing.Color.Black
        Me.TextBox29.Location = New System.Drawing.Point(1084, 401)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(41, 26)
        Me.TextBox29.TabIndex = 86
        Me.TextBox29.Text = "1"
        Me.TextBox29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label104.Location = New System.Drawing.Point(665, 404)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(413, 19)
        Me.Label104.TabIndex = 85
        Me.Label104.Text = "где: Yd - коэффициент условий работы (см. ПУЭ п.2.5.65) ="
        '
        'PictureBox27
        '
        Me.PictureBox27.Image = CType(resources.GetObject("PictureBox27.Image"), System.Drawing.Image)
        Me.PictureBox27.Location = New System.Drawing.Point(7, 399)
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.Size = New System.Drawing.Size(652, 31)
        Me.PictureBox27.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox27.TabIndex = 84
        Me.PictureBox27.TabStop = False
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label103.Location = New System.Drawing.Point(6, 376)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(880, 19)
        Me.Label103.TabIndex = 83
        Me.Label103.Text = "5. Расчетная линейная (вертикальная) гололедная нагрузка на провода, воспринимаем" & _
    "ая опорами, Н (см. ПУЭ п.2.5.65):"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label102.Location = New System.Drawing.Point(222, 349)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(18, 19)
        Me.Label102.TabIndex = 82
        Me.Label102.Text = "="
        '
        'ComboBox15
        '
        Me.ComboBox15.BackColor = System.Drawing.Color.Silver
        Me.ComboBox15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox15.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox15.ForeColor = System.Drawing.Color.Black
        Me.ComboBox15.FormattingEnabled = True
        Me.ComboBox15.Location = New System.Drawing.Point(46, 347)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox15.Size = New System.Drawing.Size(170, 26)
        Me.ComboBox15.TabIndex = 81
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label101.Location = New System.Drawing.Point(8, 349)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(32, 19)
        Me.Label101.TabIndex = 80
        Me.Label101.Text = "для"
        '
        'PictureBox26
        '
        Me.PictureBox26.Image = CType(resources.GetObject("PictureBox26.Image"), System.Drawing.Image)
        Me.PictureBox26.Location = New System.Drawing.Point(7, 312)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(522, 31)
        Me.PictureBox26.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox26.TabIndex = 79
        Me.PictureBox26.TabStop = False
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label100.Location = New System.Drawing.Point(6, 290)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(802, 19)
        Me.Label100.TabIndex = 78
        Me.Label100.Text = "4. Расчетная ветровая (горизонтальная) нагрузка на провода, воспринимаемая опорам" & _
    "и, Н (см. ПУЭ п.2.5.62):"
        '
        'TextBox21
        '
        Me.TextBox21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox21.ForeColor = System.Drawing.Color.Black
        Me.TextBox21.Location = New System.Drawing.Point(886, 266)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(41, 26)
        Me.TextBox21.TabIndex = 77
        Me.TextBox21.Text = "1,3"
        Me.TextBox21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label99.Location = New System.Drawing.Point(6, 269)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(874, 19)
        Me.Label99.TabIndex = 76
        Me.Label99.Text = "где: Ynw, Yp - см. ПУЭ п.2.5.54, см. исходные данные; Yf - коэффициент надежности " & _
    "по ветровой нагрузке (см. ПУЭ п.2.5.63) ="
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label98.Location = New System.Drawing.Point(257, 242)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(18, 19)
        Me.Label98.TabIndex = 75
        Me.Label98.Text = "="
        '
        'PictureBox25
        '
        Me.PictureBox25.Image = CType(resources.GetObject("PictureBox25.Image"), System.Drawing.Image)
        Me.PictureBox25.Location = New System.Drawing.Point(7, 235)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(245, 31)
        Me.PictureBox25.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox25.TabIndex = 74
        Me.PictureBox25.TabStop = False
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label93.Location = New System.Drawing.Point(6, 215)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(566, 19)
        Me.Label93.TabIndex = 73
        Me.Label93.Text = "3. Расчетная ветровая нагрузка на конструкцию опоры, Н (см. ПУЭ п.2.5.63):"
        '
        'ComboBox14
        '
        Me.ComboBox14.BackColor = System.Drawing.Color.Silver
        Me.ComboBox14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox14.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox14.ForeColor = System.Drawing.Color.Black
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.Items.AddRange(New Object() {"- для свободностоящих одностоечных опор ВЛ до 35кВ", "- для свободностоящих одностоечных стальных опор", "- для свободностоящих портальных стальных опор", "- для свободностоящих железобетонных опор на центрифугированных стойках", "- для железобетонных стальных опор с оттяжками при шарнирном креплении к фундамен" & _
                    "там", "- для деревянных опор"})
        Me.ComboBox14.Location = New System.Drawing.Point(258, 187)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox14.Size = New System.Drawing.Size(729, 26)
        Me.ComboBox14.TabIndex = 72
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label97.Location = New System.Drawing.Point(140, 164)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(18, 19)
        Me.Label97.TabIndex = 24
        Me.Label97.Text = "="
        '
        'PictureBox24
        '
        Me.PictureBox24.Image = CType(resources.GetObject("PictureBox24.Image"), System.Drawing.Image)
        Me.PictureBox24.Location = New System.Drawing.Point(7, 157)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(128, 31)
        Me.PictureBox24.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox24.TabIndex = 23
        Me.PictureBox24.TabStop = False
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label96.Location = New System.Drawing.Point(3, 135)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(762, 19)
        Me.Label96.TabIndex = 22
        Me.Label96.Text = "2. Нормативная пульсационная составляющая ветровой нагрузки для опор до 50м, Н (с" & _
    "м. ПУЭ п.2.5.60):"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label95.Location = New System.Drawing.Point(6, 110)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(837, 19)
        Me.Label95.TabIndex = 21
        Me.Label95.Text = "где: А- площадь проекции, ограниченная контуром конструкции с наветренной сторон" & _
    "ы (см. исходные данные по опоре);"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label90.Location = New System.Drawing.Point(6, 85)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(981, 19)
        Me.Label90.TabIndex = 20
        Me.Label90.Text = "где: Cx- аэродинамический коэффициент, определяемый в зависимости от вида конструк" & _
    "ции, согласно СНиП (см. исходные данные по опоре);"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label94.Location = New System.Drawing.Point(6, 191)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(242, 19)
        Me.Label94.TabIndex = 17
        Me.Label94.Text = "где: Кп - коэффициент, равный 0,8"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label92.Location = New System.Drawing.Point(186, 33)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(18, 19)
        Me.Label92.TabIndex = 16
        Me.Label92.Text = "="
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label91.Location = New System.Drawing.Point(6, 60)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(609, 19)
        Me.Label91.TabIndex = 13
        Me.Label91.Text = "где: Kw - см. ПУЭ табл.2.5.2; W - ветровое давление с гололёдом, см. исходные данны" & _
    "е;"
        '
        'PictureBox23
        '
        Me.PictureBox23.Image = CType(resources.GetObject("PictureBox23.Image"), System.Drawing.Image)
        Me.PictureBox23.Location = New System.Drawing.Point(6, 25)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(174, 31)
        Me.PictureBox23.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox23.TabIndex = 10
        Me.PictureBox23.TabStop = False
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label89.Location = New System.Drawing.Point(3, 3)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(656, 19)
        Me.Label89.TabIndex = 1
        Me.Label89.Text = "1. Нормативная средняя составляющая ветровой нагрузки на опору, Н (см. ПУЭ п.2.5" & _
    ".59):"
        '
        'TabPage17
        '
        Me.TabPage17.BackColor = System.Drawing.Color.White
        Me.TabPage17.Controls.Add(Me.Label120)
        Me.TabPage17.Controls.Add(Me.Button10)
        Me.TabPage17.Controls.Add(Me.Label118)
        Me.TabPage17.Controls.Add(Me.PictureBox32)
        Me.TabPage17.Controls.Add(Me.Label117)
        Me.TabPage17.Controls.Add(Me.Label116)
        Me.TabPage17.Controls.Add(Me.PictureBox31)
        Me.TabPage17.Controls.Add(Me.Label115)
        Me.TabPage17.Controls.Add(Me.Label114)
        Me.TabPage17.Controls.Add(Me.PictureBox30)
        Me.TabPage17.Controls.Add(Me.Label113)
        Me.TabPage17.Controls.Add(Me.Label112)
        Me.TabPage17.Controls.Add(Me.Label111)
        Me.TabPage17.Controls.Add(Me.PictureBox29)
        Me.TabPage17.Controls.Add(Me.Label110)
        Me.TabPage17.Controls.Add(Me.Label109)
        Me.TabPage17.Controls.Add(Me.Label108)
        Me.TabPage17.Controls.Add(Me.PictureBox28)
        Me.TabPage17.Controls.Add(Me.Button9)
        Me.TabPage17.Controls.Add(Me.Label107)
        Me.TabPage17.ForeColor = System.Drawing.Color.Black
        Me.TabPage17.Location = New System.Drawing.Point(4, 28)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage17.Size = New System.Drawing.Size(1151, 574)
        Me.TabPage17.TabIndex = 4
        Me.TabPage17.Text = " Проверка опоры (ветер с гололёдом)"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label120.Location = New System.Drawing.Point(515, 500)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(122, 19)
        Me.Label120.TabIndex = 109
        Me.Label120.Text = "Страница 2 из 6"
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button10.Location = New System.Drawing.Point(588, 465)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(250, 30)
        Me.Button10.TabIndex = 108
        Me.Button10.Text = "Следующая страница"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label118.Location = New System.Drawing.Point(147, 374)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(18, 19)
        Me.Label118.TabIndex = 107
        Me.Label118.Text = "="
        '
        'PictureBox32
        '
        Me.PictureBox32.Image = CType(resources.GetObject("PictureBox32.Image"), System.Drawing.Image)
        Me.PictureBox32.Location = New System.Drawing.Point(7, 367)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(134, 31)
        Me.PictureBox32.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox32.TabIndex = 106
        Me.PictureBox32.TabStop = False
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label117.Location = New System.Drawing.Point(3, 345)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(401, 19)
        Me.Label117.TabIndex = 105
        Me.Label117.Text = "9. Высота точки приложения горизонтальных сил, м::"
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label116.Location = New System.Drawing.Point(173, 300)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(18, 19)
        Me.Label116.TabIndex = 104
        Me.Label116.Text = "="
        '
        'PictureBox31
        '
        Me.PictureBox31.Image = CType(resources.GetObject("PictureBox31.Image"), System.Drawing.Image)
        Me.PictureBox31.Location = New System.Drawing.Point(7, 272)
        Me.PictureBox31.Name = "PictureBox31"
        Me.PictureBox31.Size = New System.Drawing.Size(160, Form1.ALink_INTEGER)
        Me.PictureBox31.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox31.TabIndex = 103
        Me.PictureBox31.TabStop = False
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label115.Location = New System.Drawing.Point(3, 250)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(341, 19)
        Me.Label115.TabIndex = 102
        Me.Label115.Text = "9. Равнодействующая горизонтальных сил, Н:"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label114.Location = New System.Drawing.Point(186, 224)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(18, 19)
        Me.Label114.TabIndex = 101
        Me.Label114.Text = "="
        '
        'PictureBox30
        '
        Me.PictureBox30.Image = CType(resources.GetObject("PictureBox30.Image"), System.Drawing.Image)
        Me.PictureBox30.Location = New System.Drawing.Point(7, 217)
        Me.PictureBox30.Name = "PictureBox30"
        Me.PictureBox30.Size = New System.Drawing.Size(173, 31)
        Me.PictureBox30.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox30.TabIndex = 100
        Me.PictureBox30.TabStop = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label113.Location = New System.Drawing.Point(3, 195)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(699, 19)
        Me.Label113.TabIndex = 99
        Me.Label113.Text = "8. Расчетный суммарный изгибающий момент, действующий на абсолютно жесткую опору," & _
    " Нм:"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label112.Location = New System.Drawing.Point(200, 157)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(116, 19)
        Me.Label112.TabIndex = 98
        Me.Label112.Text = "итого, Mверт = "
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label111.Location = New System.Drawing.Point(200, 125)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(540, 19)
        Me.Label111.TabIndex = 97
        Me.Label111.Text = "где: bпрi - расстояние от провода до оси опоры (см. исходные данные опоры);"
        '
        'PictureBox29
        '
        Me.PictureBox29.Image = CType(resources.GetObject("PictureBox29.Image"), System.Drawing.Image)
        Me.PictureBox29.Location = New System.Drawing.Point(7, 122)
        Me.PictureBox29.Name = "PictureBox29"
        Me.PictureBox29.Size = New System.Drawing.Size(187, Form1.ALink_INTEGER)
        Me.PictureBox29.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox29.TabIndex = 96
        Me.PictureBox29.TabStop = False
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label110.Location = New System.Drawing.Point(3, 100)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(717, 19)
        Me.Label110.TabIndex = 95
        Me.Label110.Text = "7. Расчетный суммарный вертикальный момент, действующий на абсолютно жесткую опор" & _
    "у, Нм:"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label109.Location = New System.Drawing.Point(280, 58)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(108, 19)
        Me.Label109.TabIndex = 94
        Me.Label109.Text = "итого, Mгор = "
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label108.Location = New System.Drawing.Point(280, 26)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(738, 19)
        Me.Label108.TabIndex = 93
        Me.Label108.Text = "где: hпрi - высота подвески i-го провода; H - высота надземной части опоры (см. и" & _
    "сходные данные опоры);"
        '
        'PictureBox28
        '
        Me.PictureBox28.Image = CType(resources.GetObject("PictureBox28.Image"), System.Drawing.Image)
        Me.PictureBox28.Location = New System.Drawing.Point(7, 25)
        Me.PictureBox28.Name = "PictureBox28"
        Me.PictureBox28.Size = New System.Drawing.Size(269, Form1.ALink_INTEGER)
        Me.PictureBox28.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox28.TabIndex = 92
        Me.PictureBox28.TabStop = False
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button9.Location = New System.Drawing.Point(332, 465)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(250, 30)
        Me.Button9.TabIndex = 91
        Me.Button9.Text = "Предыдущая страница"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label107.Location = New System.Drawing.Point(3, 3)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(810, 19)
        Me.Label107.TabIndex = 84
        Me.Label107.Text = "6. Расчетный суммарный горизонтальный (ветровой) момент, действующий на абсолютно" & _
    " жесткую опору, Нм:"
        '
        'TabPage18
        '
        Me.TabPage18.BackColor = System.Drawing.Color.White
        Me.TabPage18.Controls.Add(Me.Button14)
        Me.TabPage18.Controls.Add(Me.PictureBox38)
        Me.TabPage18.Controls.Add(Me.PictureBox39)
        Me.TabPage18.Controls.Add(Me.Label137)
        Me.TabPage18.Controls.Add(Me.PictureBox37)
        Me.TabPage18.Controls.Add(Me.Label136)
        Me.TabPage18.Controls.Add(Me.Label135)
        Me.TabPage18.Controls.Add(Me.Label134)
        Me.TabPage18.Controls.Add(Me.PictureBox36)
        Me.TabPage18.Controls.Add(Me.Label133)
        Me.TabPage18.Controls.Add(Me.Label132)
        Me.TabPage18.Controls.Add(Me.PictureBox35)
        Me.TabPage18.Controls.Add(Me.Label131)
        Me.TabPage18.Controls.Add(Me.Label130)
        Me.TabPage18.Controls.Add(Me.Label129)
        Me.TabPage18.Controls.Add(Me.PictureBox34)
        Me.TabPage18.Controls.Add(Me.Label126)
        Me.TabPage18.Controls.Add(Me.Label127)
        Me.TabPage18.Controls.Add(Me.ComboBox17)
        Me.TabPage18.Controls.Add(Me.Label128)
        Me.TabPage18.Controls.Add(Me.Label125)
        Me.TabPage18.Controls.Add(Me.Label124)
        Me.TabPage18.Controls.Add(Me.Label123)
        Me.TabPage18.Controls.Add(Me.PictureBox33)
        Me.TabPage18.Controls.Add(Me.Label122)
        Me.TabPage18.Controls.Add(Me.Label121)
        Me.TabPage18.Controls.Add(Me.Button11)
        Me.TabPage18.ForeColor = System.Drawing.Color.Black
        Me.TabPage18.Location = New System.Drawing.Point(4, 28)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage18.Size = New System.Drawing.Size(1151, 574)
        Me.TabPage18.TabIndex = 5
        Me.TabPage18.Text = " Проверка опоры (ветер с гололёдом)"
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button14.Location = New System.Drawing.Point(588, 465)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(250, 30)
        Me.Button14.TabIndex = 131
        Me.Button14.Text = "Следующая страница"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'PictureBox38
        '
        Me.PictureBox38.Image = CType(resources.GetObject("PictureBox38.Image"), System.Drawing.Image)
        Me.PictureBox38.Location = New System.Drawing.Point(57, 427)
        Me.PictureBox38.Name = "PictureBox38"
        Me.PictureBox38.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox38.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox38.TabIndex = 130
        Me.PictureBox38.TabStop = False
        Me.PictureBox38.Visible = False
        '
        'PictureBox39
        '
        Me.PictureBox39.Image = CType(resources.GetObject("PictureBox39.Image"), System.Drawing.Image)
        Me.PictureBox39.Location = New System.Drawing.Point(26, 427)
        Me.PictureBox39.Name = "PictureBox39"
        Me.PictureBox39.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox39.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox39.TabIndex = 129
        Me.PictureBox39.TabStop = False
        Me.PictureBox39.Visible = False
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label137.Location = New System.Drawing.Point(224, 408)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(18, 19)
        Me.Label137.TabIndex = 128
        Me.Label137.Text = "="
        '
        'PictureBox37
        '
        Me.PictureBox37.Image = CType(resources.GetObject("PictureBox37.Image"), System.Drawing.Image)
        Me.PictureBox37.Location = New System.Drawing.Point(107, 402)
        Me.PictureBox37.Name = "PictureBox37"
        Me.PictureBox37.Size = New System.Drawing.Size(111, 31)
        Me.PictureBox37.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox37.TabIndex = 127
        Me.PictureBox37.TabStop = False
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label136.Location = New System.Drawing.Point(3, 405)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(98, 19)
        Me.Label136.TabIndex = 126
        Me.Label136.Text = "14. Условие:"
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label135.Location = New System.Drawing.Point(503, 372)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(18, 19)
        Me.Label135.TabIndex = 125
        Me.Label135.Text = "="
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label134.Location = New System.Drawing.Point(317, 327)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(18, 19)
        Me.Label134.TabIndex = 124
        Me.Label134.Text = "="
        '
        'PictureBox36
        '
        Me.PictureBox36.Image = CType(resources.GetObject("PictureBox36.Image"), System.Drawing.Image)
        Me.PictureBox36.Location = New System.Drawing.Point(321, 365)
        Me.PictureBox36.Name = "PictureBox36"
        Me.PictureBox36.Size = New System.Drawing.Size(173, 31)
        Me.PictureBox36.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox36.TabIndex = 123
        Me.PictureBox36.TabStop = False
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label133.Location = New System.Drawing.Point(3, 365)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(308, 19)
        Me.Label133.TabIndex = 122
        Me.Label133.Text = "13. Суммарный изгибающий момент, Нм:"
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label132.Location = New System.Drawing.Point(317, 295)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(531, 19)
        Me.Label132.TabIndex = 121
        Me.Label132.Text = "где: mст.н. - масса надземной части стойки, кг (см. исходные данные опоры);"
        '
        'PictureBox35
        '
        Me.PictureBox35.Image = CType(resources.GetObject("PictureBox35.Image"), System.Drawing.Image)
        Me.PictureBox35.Location = New System.Drawing.Point(7, 292)
        Me.PictureBox35.Name = "PictureBox35"
        Me.PictureBox35.Size = New System.Drawing.Size(304, Form1.ALink_INTEGER)
        Me.PictureBox35.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox35.TabIndex = 120
        Me.PictureBox35.TabStop = False
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label131.Location = New System.Drawing.Point(3, 270)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(548, 19)
        Me.Label131.TabIndex = 119
        Me.Label131.Text = "12. Расчетный суммарный изгибающий момент от вертикальных сил, Нм:"
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label130.Location = New System.Drawing.Point(489, 213)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(18, 19)
        Me.Label130.TabIndex = 118
        Me.Label130.Text = "="
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label129.Location = New System.Drawing.Point(487, 157)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(515, 19)
        Me.Label129.TabIndex = 117
        Me.Label129.Text = "где: hцт - высота центра тяжести стойки, м  (см. исходные данные опоры);"
        '
        'PictureBox34
        '
        Me.PictureBox34.Image = CType(resources.GetObject("PictureBox34.Image"), System.Drawing.Image)
        Me.PictureBox34.Location = New System.Drawing.Point(7, 157)
        Me.PictureBox34.Name = "PictureBox34"
        Me.PictureBox34.Size = New System.Drawing.Size(474, 109)
        Me.PictureBox34.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox34.TabIndex = 116
        Me.PictureBox34.TabStop = False
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label126.Location = New System.Drawing.Point(3, 135)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(469, 19)
        Me.Label126.TabIndex = 115
        Me.Label126.Text = "11. Прогиб в центре тяжести надземной части стойки опоры, м:"
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label127.Location = New System.Drawing.Point(703, 111)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(18, 19)
        Me.Label127.TabIndex = 114
        Me.Label127.Text = "="
        '
        'ComboBox17
        '
        Me.ComboBox17.BackColor = System.Drawing.Color.Silver
        Me.ComboBox17.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox17.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox17.ForeColor = System.Drawing.Color.Black
        Me.ComboBox17.FormattingEnabled = True
        Me.ComboBox17.Items.AddRange(New Object() {"- для свободностоящих одностоечных опор ВЛ до 35кВ", "- для свободностоящих одностоечных стальных опор", "- для свободностоящих портальных стальных опор", "- для свободностоящих железобетонных опор на центрифугированных стойках", "- для железобетонных стальных опор с оттяжками при шарнирном креплении к фундамен" & _
                    "там", "- для деревянных опор"})
        Me.ComboBox17.Location = New System.Drawing.Point(527, 109)
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox17.Size = New System.Drawing.Size(170, 26)
        Me.ComboBox17.TabIndex = 113
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label128.Location = New System.Drawing.Point(489, 111)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(32, 19)
        Me.Label128.TabIndex = 112
        Me.Label128.Text = "для"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label125.Location = New System.Drawing.Point(487, 75)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(580, 19)
        Me.Label125.TabIndex = 110
        Me.Label125.Text = "      в - угол поворота стойки в опорном сечении, рад (см. исходные данные опоры)" & _
    ";"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label124.Location = New System.Drawing.Point(487, 50)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(503, 19)
        Me.Label124.TabIndex = 109
        Me.Label124.Text = "     1/p - кривизна в опорном сечении, 1/м (см. исходные данные опоры);"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label123.Location = New System.Drawing.Point(487, 25)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(446, 19)
        Me.Label123.TabIndex = 108
        Me.Label123.Text = "где: hзад - глубина заделки опоры (см. исходные данные опоры);"
        '
        'PictureBox33
        '
        Me.PictureBox33.Image = CType(resources.GetObject("PictureBox33.Image"), System.Drawing.Image)
        Me.PictureBox33.Location = New System.Drawing.Point(7, 25)
        Me.PictureBox33.Name = "PictureBox33"
        Me.PictureBox33.Size = New System.Drawing.Size(474, 109)
        Me.PictureBox33.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox33.TabIndex = 107
        Me.PictureBox33.TabStop = False
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label122.Location = New System.Drawing.Point(3, 3)
        Me.Label122.Name = "Label122"
    End Sub
End Class
