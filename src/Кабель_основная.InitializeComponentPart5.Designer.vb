Partial Class Кабель_основная
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Кабель_основная))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        TextBox28P12.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox28P12.ForeColor = System.Drawing.Color.White
        TextBox28P12.Location = New System.Drawing.Point(138, 170)
        TextBox28P12.Name = "TextBox28P12"
        TextBox28P12.Size = New System.Drawing.Size(100, 26)
        TextBox28P12.TabIndex = 94
        TextBox28P12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox28L12.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        TextBox28L12.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox28L12.ForeColor = System.Drawing.Color.White
        TextBox28L12.Location = New System.Drawing.Point(15, 170)
        TextBox28L12.Name = "TextBox28L12"
        TextBox28L12.Size = New System.Drawing.Size(100, 26)
        TextBox28L12.TabIndex = 93
        TextBox28L12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox28P11.BackColor = System.Drawing.Color.Green
        TextBox28P11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox28P11.ForeColor = System.Drawing.Color.White
        TextBox28P11.Location = New System.Drawing.Point(138, 141)
        TextBox28P11.Name = "TextBox28P11"
        TextBox28P11.Size = New System.Drawing.Size(50, 26)
        TextBox28P11.TabIndex = 92
        TextBox28P11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox28L11.BackColor = System.Drawing.Color.Green
        TextBox28L11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox28L11.ForeColor = System.Drawing.Color.White
        TextBox28L11.Location = New System.Drawing.Point(15, 141)
        TextBox28L11.Name = "TextBox28L11"
        TextBox28L11.Size = New System.Drawing.Size(50, 26)
        TextBox28L11.TabIndex = 91
        TextBox28L11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox28P2.BackColor = System.Drawing.Color.Green
        TextBox28P2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox28P2.ForeColor = System.Drawing.Color.White
        TextBox28P2.Location = New System.Drawing.Point(138, 228)
        TextBox28P2.Name = "TextBox28P2"
        TextBox28P2.Size = New System.Drawing.Size(100, 26)
        TextBox28P2.TabIndex = 90
        TextBox28P2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox28L2.BackColor = System.Drawing.Color.Green
        TextBox28L2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox28L2.ForeColor = System.Drawing.Color.White
        TextBox28L2.Location = New System.Drawing.Point(15, 228)
        TextBox28L2.Name = "TextBox28L2"
        TextBox28L2.Size = New System.Drawing.Size(100, 26)
        TextBox28L2.TabIndex = 89
        TextBox28L2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox28P1.BackColor = System.Drawing.Color.Green
        TextBox28P1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox28P1.ForeColor = System.Drawing.Color.White
        TextBox28P1.Location = New System.Drawing.Point(138, 106)
        TextBox28P1.Name = "TextBox28P1"
        TextBox28P1.Size = New System.Drawing.Size(100, 26)
        TextBox28P1.TabIndex = 88
        TextBox28P1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox28L1.BackColor = System.Drawing.Color.Green
        TextBox28L1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox28L1.ForeColor = System.Drawing.Color.White
        TextBox28L1.Location = New System.Drawing.Point(15, 106)
        TextBox28L1.Name = "TextBox28L1"
        TextBox28L1.Size = New System.Drawing.Size(100, 26)
        TextBox28L1.TabIndex = 87
        TextBox28L1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox4.Dock = System.Windows.Forms.DockStyle.Top
        PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        PictureBox4.Location = New System.Drawing.Point(3, 49)
        PictureBox4.Name = "PictureBox4"
        PictureBox4.Size = New System.Drawing.Size(248, 310)
        PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox4.TabIndex = 86
        PictureBox4.TabStop = False
        TextBox31.BackColor = System.Drawing.Color.White
        TextBox31.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox31.ForeColor = System.Drawing.Color.Black
        TextBox31.Location = New System.Drawing.Point(110, 25)
        TextBox31.Name = "TextBox31"
        TextBox31.Size = New System.Drawing.Size(141, 22)
        TextBox31.TabIndex = 85
        TextBox31.Text = "М-1"
        Label30.AutoSize = True
        Label30.Dock = System.Windows.Forms.DockStyle.Top
        Label30.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label30.Location = New System.Drawing.Point(3, 22)
        Label30.Name = "Label30"
        Label30.Padding = New System.Windows.Forms.Padding(1, 5, 0, 5)
        Label30.Size = New System.Drawing.Size(101, 27)
        Label30.TabIndex = 70
        Label30.Text = "Номер муфты:"
        CheckBox15.AutoSize = True
        CheckBox15.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox15.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CheckBox15.ForeColor = System.Drawing.Color.Black
        CheckBox15.Location = New System.Drawing.Point(0, 84)
        CheckBox15.Margin = New System.Windows.Forms.Padding(0)
        CheckBox15.Name = "CheckBox15"
        CheckBox15.Padding = New System.Windows.Forms.Padding(5)
        CheckBox15.Size = New System.Drawing.Size(254, 31)
        CheckBox15.TabIndex = 88
        CheckBox15.Text = "Наличие колодца транспозиции"
        CheckBox15.UseVisualStyleBackColor = True
        TextBox27.BackColor = System.Drawing.Color.White
        TextBox27.ContextMenuStrip = ContextMenuStrip2
        TextBox27.Dock = System.Windows.Forms.DockStyle.Top
        TextBox27.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox27.ForeColor = System.Drawing.Color.Black
        TextBox27.Location = New System.Drawing.Point(0, 59)
        TextBox27.Name = "TextBox27"
        TextBox27.Size = New System.Drawing.Size(254, 25)
        TextBox27.TabIndex = 7
        TextBox27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label28.AutoSize = True
        Label28.Dock = System.Windows.Forms.DockStyle.Top
        Label28.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label28.ForeColor = System.Drawing.Color.Black
        Label28.Location = New System.Drawing.Point(0, 42)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(192, 17)
        Label28.TabIndex = 6
        Label28.Text = "Ширина муфты (на плане), м:"
        TextBox26.BackColor = System.Drawing.Color.White
        TextBox26.ContextMenuStrip = ContextMenuStrip2
        TextBox26.Dock = System.Windows.Forms.DockStyle.Top
        TextBox26.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox26.ForeColor = System.Drawing.Color.Black
        TextBox26.Location = New System.Drawing.Point(0, 17)
        TextBox26.Name = "TextBox26"
        TextBox26.Size = New System.Drawing.Size(254, 25)
        TextBox26.TabIndex = 5
        TextBox26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label18.AutoSize = True
        Label18.Dock = System.Windows.Forms.DockStyle.Top
        Label18.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label18.ForeColor = System.Drawing.Color.Black
        Label18.Location = New System.Drawing.Point(0, 0)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(246, 17)
        Label18.TabIndex = 3
        Label18.Text = "Длина муфты/котлована (на плане), м:"
        TabPage11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage11.Controls.Add(TextBox28)
        TabPage11.Controls.Add(TextBox44)
        TabPage11.Controls.Add(Label55)
        TabPage11.Controls.Add(Button15)
        TabPage11.Controls.Add(Button16)
        TabPage11.Controls.Add(GroupBox12)
        TabPage11.Controls.Add(Button13)
        TabPage11.Controls.Add(Button14)
        TabPage11.Controls.Add(TextBox16G)
        TabPage11.Controls.Add(Label14G)
        TabPage11.Controls.Add(TextBox15G)
        TabPage11.Controls.Add(Label13G)
        TabPage11.Controls.Add(TextBox14G)
        TabPage11.Controls.Add(Label12G)
        TabPage11.Controls.Add(TextBox13G)
        TabPage11.Controls.Add(Label11G)
        TabPage11.Controls.Add(TextBox12G)
        TabPage11.Controls.Add(Label10G)
        TabPage11.Controls.Add(TextBox10G)
        TabPage11.Controls.Add(Label9G)
        TabPage11.Location = New System.Drawing.Point(4, 27)
        TabPage11.Name = "TabPage11"
        TabPage11.Size = New System.Drawing.Size(258, 578)
        TabPage11.TabIndex = 3
        TabPage11.Text = "ГНБ"
        TextBox28.BackColor = System.Drawing.Color.White
        TextBox28.ContextMenuStrip = ContextMenuStrip2
        TextBox28.Dock = System.Windows.Forms.DockStyle.Top
        TextBox28.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox28.ForeColor = System.Drawing.Color.Black
        TextBox28.Location = New System.Drawing.Point(0, 457)
        TextBox28.Name = "TextBox28"
        TextBox28.Size = New System.Drawing.Size(254, 22)
        TextBox28.TabIndex = 80
        TextBox28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox44.BackColor = System.Drawing.Color.White
        TextBox44.ContextMenuStrip = ContextMenuStrip2
        TextBox44.Dock = System.Windows.Forms.DockStyle.Top
        TextBox44.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox44.ForeColor = System.Drawing.Color.Black
        TextBox44.Location = New System.Drawing.Point(0, 435)
        TextBox44.Name = "TextBox44"
        TextBox44.Size = New System.Drawing.Size(254, 22)
        TextBox44.TabIndex = 79
        TextBox44.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label55.AutoSize = True
        Label55.Dock = System.Windows.Forms.DockStyle.Top
        Label55.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label55.ForeColor = System.Drawing.Color.Black
        Label55.Location = New System.Drawing.Point(0, 420)
        Label55.Name = "Label55"
        Label55.Size = New System.Drawing.Size(172, 15)
        Label55.TabIndex = 78
        Label55.Text = "Выноска закрытого перехода:"
        Button15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Button15.BackgroundImage = CType(resources.GetObject("Button15.BackgroundImage"), System.Drawing.Image)
        Button15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button15.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Button15.Location = New System.Drawing.Point(3, 541)
        Button15.Name = "Button15"
        Button15.Size = New System.Drawing.Size(248, 30)
        Button15.TabIndex = 76
        Button15.Text = "Отменить"
        Button15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        ToolTip1.SetToolTip(Button15, "Отменить все изменения!")
        Button15.UseVisualStyleBackColor = True
        Button16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button16.BackgroundImage = CType(resources.GetObject("Button16.BackgroundImage"), System.Drawing.Image)
        Button16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button16.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button16.Location = New System.Drawing.Point(131, 541)
        Button16.Name = "Button16"
        Button16.Size = New System.Drawing.Size(120, 30)
        Button16.TabIndex = 77
        Button16.Text = "Применить"
        Button16.UseVisualStyleBackColor = True
        Button16.Visible = False
        GroupBox12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        GroupBox12.Controls.Add(Label49)
        GroupBox12.Controls.Add(Label50)
        GroupBox12.Controls.Add(Label51)
        GroupBox12.Controls.Add(Label52)
        GroupBox12.Controls.Add(Label53)
        GroupBox12.Controls.Add(Label54)
        GroupBox12.Controls.Add(TextBox8GS)
        GroupBox12.Controls.Add(TextBox7GS)
        GroupBox12.Controls.Add(TextBox6GS)
        GroupBox12.Controls.Add(TextBox5GS)
        GroupBox12.Controls.Add(TextBox4GS)
        GroupBox12.Controls.Add(CheckBox3GS)
        GroupBox12.Controls.Add(CheckBox1GS)
        GroupBox12.Controls.Add(CheckBox2GS)
        GroupBox12.Controls.Add(PictureBox6)
        GroupBox12.Dock = System.Windows.Forms.DockStyle.Top
        GroupBox12.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox12.Location = New System.Drawing.Point(0, 240)
        GroupBox12.Name = "GroupBox12"
        GroupBox12.Size = New System.Drawing.Size(254, 180)
        GroupBox12.TabIndex = 75
        GroupBox12.TabStop = False
        GroupBox12.Text = "Параметры отображения трассы:"
        Label49.AutoSize = True
        Label49.BackColor = System.Drawing.Color.White
        Label49.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label49.Location = New System.Drawing.Point(220, 95)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(26, 15)
        Label49.TabIndex = 80
        Label49.Text = "мм."
        Label49.Visible = False
        Label50.AutoSize = True
        Label50.BackColor = System.Drawing.Color.White
        Label50.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label50.Location = New System.Drawing.Point(146, 56)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(26, 15)
        Label50.TabIndex = 79
        Label50.Text = "мм."
        Label51.AutoSize = True
        Label51.BackColor = System.Drawing.Color.White
        Label51.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label51.Location = New System.Drawing.Point(69, 95)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(26, 15)
        Label51.TabIndex = 78
        Label51.Text = "мм."
        Label51.Visible = False
        Label52.AutoSize = True
        Label52.BackColor = System.Drawing.Color.White
        Label52.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label52.Location = New System.Drawing.Point(162, 95)
        Label52.Name = "Label52"
        Label52.Size = New System.Drawing.Size(23, 15)
        Label52.TabIndex = 77
        Label52.Text = "d="
        Label52.Visible = False
        Label53.AutoSize = True
        Label53.BackColor = System.Drawing.Color.White
        Label53.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label53.Location = New System.Drawing.Point(86, 56)
        Label53.Name = "Label53"
        Label53.Size = New System.Drawing.Size(23, 15)
        Label53.TabIndex = 76
        Label53.Text = "d="
        Label54.AutoSize = True
        Label54.BackColor = System.Drawing.Color.White
        Label54.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label54.Location = New System.Drawing.Point(9, 95)
        Label54.Name = "Label54"
        Label54.Size = New System.Drawing.Size(23, 15)
        Label54.TabIndex = 75
        Label54.Text = "d="
        Label54.Visible = False
        TextBox8GS.BackColor = System.Drawing.Color.Green
        TextBox8GS.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox8GS.ForeColor = System.Drawing.Color.White
        TextBox8GS.Location = New System.Drawing.Point(184, 92)
        TextBox8GS.Name = "TextBox8GS"
        TextBox8GS.Size = New System.Drawing.Size(35, 21)
        TextBox8GS.TabIndex = 56
        TextBox8GS.Text = "720"
        TextBox8GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox8GS.Visible = False
        TextBox7GS.BackColor = System.Drawing.Color.Green
        TextBox7GS.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox7GS.ForeColor = System.Drawing.Color.White
        TextBox7GS.Location = New System.Drawing.Point(109, 53)
        TextBox7GS.Name = "TextBox7GS"
        TextBox7GS.Size = New System.Drawing.Size(35, 21)
        TextBox7GS.TabIndex = 56
        TextBox7GS.Text = "720"
        TextBox7GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox6GS.BackColor = System.Drawing.Color.Green
        TextBox6GS.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox6GS.ForeColor = System.Drawing.Color.White
        TextBox6GS.Location = New System.Drawing.Point(32, 92)
        TextBox6GS.Name = "TextBox6GS"
        TextBox6GS.Size = New System.Drawing.Size(35, 21)
        TextBox6GS.TabIndex = 55
        TextBox6GS.Text = "720"
        TextBox6GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox6GS.Visible = False
        TextBox5GS.BackColor = System.Drawing.Color.Green
        TextBox5GS.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox5GS.ForeColor = System.Drawing.Color.White
        TextBox5GS.Location = New System.Drawing.Point(139, 148)
        TextBox5GS.Name = "TextBox5GS"
        TextBox5GS.Size = New System.Drawing.Size(50, 22)
        TextBox5GS.TabIndex = 59
        TextBox5GS.Text = "3"
        TextBox5GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox5GS.Visible = False
        TextBox4GS.BackColor = System.Drawing.Color.Green
        TextBox4GS.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox4GS.ForeColor = System.Drawing.Color.White
        TextBox4GS.Location = New System.Drawing.Point(61, 148)
        TextBox4GS.Name = "TextBox4GS"
        TextBox4GS.Size = New System.Drawing.Size(50, 22)
        TextBox4GS.TabIndex = 54
        TextBox4GS.Text = "3"
        TextBox4GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox4GS.Visible = False
        CheckBox3GS.AutoSize = True
        CheckBox3GS.ForeColor = System.Drawing.Color.Black
        CheckBox3GS.Location = New System.Drawing.Point(196, 152)
        CheckBox3GS.Margin = New System.Windows.Forms.Padding(0)
        CheckBox3GS.Name = "CheckBox3GS"
        CheckBox3GS.Size = New System.Drawing.Size(15, 14)
        CheckBox3GS.TabIndex = 55
        CheckBox3GS.UseVisualStyleBackColor = True
        CheckBox1GS.AutoSize = True
        CheckBox1GS.ForeColor = System.Drawing.Color.Black
        CheckBox1GS.Location = New System.Drawing.Point(41, 152)
        CheckBox1GS.Margin = New System.Windows.Forms.Padding(0)
        CheckBox1GS.Name = "CheckBox1GS"
        CheckBox1GS.Size = New System.Drawing.Size(15, 14)
        CheckBox1GS.TabIndex = 55
        CheckBox1GS.UseVisualStyleBackColor = True
        CheckBox2GS.AutoSize = True
        CheckBox2GS.Checked = True
        CheckBox2GS.CheckState = System.Windows.Forms.CheckState.Checked
        CheckBox2GS.Enabled = False
        CheckBox2GS.ForeColor = System.Drawing.Color.Black
        CheckBox2GS.Location = New System.Drawing.Point(119, 152)
        CheckBox2GS.Margin = New System.Windows.Forms.Padding(0)
        CheckBox2GS.Name = "CheckBox2GS"
        CheckBox2GS.Size = New System.Drawing.Size(15, 14)
        CheckBox2GS.TabIndex = 54
        CheckBox2GS.UseVisualStyleBackColor = True
        PictureBox6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox6.Dock = System.Windows.Forms.DockStyle.Fill
        PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        PictureBox6.InitialImage = Nothing
        PictureBox6.Location = New System.Drawing.Point(3, 18)
        PictureBox6.Name = "PictureBox6"
        PictureBox6.Size = New System.Drawing.Size(248, 159)
        PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox6.TabIndex = 0
        PictureBox6.TabStop = False
        Button13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button13.BackgroundImage = CType(resources.GetObject("Button13.BackgroundImage"), System.Drawing.Image)
        Button13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button13.Location = New System.Drawing.Point(229, 215)
        Button13.Name = "Button13"
        Button13.Size = New System.Drawing.Size(25, 25)
        Button13.TabIndex = 73
        ToolTip1.SetToolTip(Button13, "Определить ""проектную"" отметку земли!")
        Button13.UseVisualStyleBackColor = True
        Button14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button14.BackgroundImage = CType(resources.GetObject("Button14.BackgroundImage"), System.Drawing.Image)
        Button14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button14.Location = New System.Drawing.Point(229, 175)
        Button14.Name = "Button14"
        Button14.Size = New System.Drawing.Size(25, 25)
        Button14.TabIndex = 72
        ToolTip1.SetToolTip(Button14, "Определить отметку земли!")
        Button14.UseVisualStyleBackColor = True
        TextBox16G.BackColor = System.Drawing.Color.White
        TextBox16G.Dock = System.Windows.Forms.DockStyle.Top
        TextBox16G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox16G.ForeColor = System.Drawing.Color.Black
        TextBox16G.Location = New System.Drawing.Point(0, 215)
        TextBox16G.Name = "TextBox16G"
        TextBox16G.Size = New System.Drawing.Size(254, 25)
        TextBox16G.TabIndex = 71
        TextBox16G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label14G.AutoSize = True
        Label14G.Dock = System.Windows.Forms.DockStyle.Top
        Label14G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label14G.ForeColor = System.Drawing.Color.Black
        Label14G.Location = New System.Drawing.Point(0, 200)
        Label14G.Name = "Label14G"
        Label14G.Size = New System.Drawing.Size(170, 15)
        Label14G.TabIndex = 70
        Label14G.Text = """Красные"" отметки земли, м:"
        TextBox15G.BackColor = System.Drawing.Color.White
        TextBox15G.Dock = System.Windows.Forms.DockStyle.Top
        TextBox15G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox15G.ForeColor = System.Drawing.Color.Black
        TextBox15G.Location = New System.Drawing.Point(0, 175)
        TextBox15G.Name = "TextBox15G"
        TextBox15G.Size = New System.Drawing.Size(254, 25)
        TextBox15G.TabIndex = 69
        TextBox15G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label13G.AutoSize = True
        Label13G.Dock = System.Windows.Forms.DockStyle.Top
        Label13G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label13G.ForeColor = System.Drawing.Color.Black
        Label13G.Location = New System.Drawing.Point(0, 160)
        Label13G.Name = "Label13G"
        Label13G.Size = New System.Drawing.Size(107, 15)
        Label13G.TabIndex = 68
        Label13G.Text = "Отметка земли, м:"
        TextBox14G.BackColor = System.Drawing.Color.White
        TextBox14G.Dock = System.Windows.Forms.DockStyle.Top
        TextBox14G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox14G.ForeColor = System.Drawing.Color.Black
        TextBox14G.Location = New System.Drawing.Point(0, 135)
        TextBox14G.Name = "TextBox14G"
        TextBox14G.Size = New System.Drawing.Size(254, 25)
        TextBox14G.TabIndex = 67
        TextBox14G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label12G.AutoSize = True
        Label12G.Dock = System.Windows.Forms.DockStyle.Top
        Label12G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label12G.ForeColor = System.Drawing.Color.Black
        Label12G.Location = New System.Drawing.Point(0, 120)
        Label12G.Name = "Label12G"
        Label12G.Size = New System.Drawing.Size(214, 15)
        Label12G.TabIndex = 66
        Label12G.Text = "Длина участка КЛ, установленная, м:"
        TextBox13G.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TextBox13G.Dock = System.Windows.Forms.DockStyle.Top
        TextBox13G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox13G.ForeColor = System.Drawing.Color.Black
        TextBox13G.Location = New System.Drawing.Point(0, 95)
        TextBox13G.Name = "TextBox13G"
        TextBox13G.ReadOnly = True
        TextBox13G.Size = New System.Drawing.Size(254, 25)
        TextBox13G.TabIndex = 65
        TextBox13G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label11G.AutoSize = True
        Label11G.Dock = System.Windows.Forms.DockStyle.Top
        Label11G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label11G.ForeColor = System.Drawing.Color.Black
        Label11G.Location = New System.Drawing.Point(0, 80)
        Label11G.Name = "Label11G"
        Label11G.Size = New System.Drawing.Size(178, 15)
        Label11G.TabIndex = 64
        Label11G.Text = "Длина участка КЛ по плану, м:"
        TextBox12G.BackColor = System.Drawing.Color.White
        TextBox12G.Dock = System.Windows.Forms.DockStyle.Top
        TextBox12G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox12G.ForeColor = System.Drawing.Color.Black
        TextBox12G.Location = New System.Drawing.Point(0, 55)
        TextBox12G.Name = "TextBox12G"
        TextBox12G.Size = New System.Drawing.Size(254, 25)
        TextBox12G.TabIndex = 63
        TextBox12G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label10G.AutoSize = True
        Label10G.Dock = System.Windows.Forms.DockStyle.Top
        Label10G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label10G.ForeColor = System.Drawing.Color.Black
        Label10G.Location = New System.Drawing.Point(0, 40)
        Label10G.Name = "Label10G"
        Label10G.Size = New System.Drawing.Size(163, 15)
        Label10G.TabIndex = 62
        Label10G.Text = "Префикс / Номер точки КЛ:"
        TextBox10G.BackColor = System.Drawing.Color.White
        TextBox10G.ContextMenuStrip = ContextMenuStrip2
        TextBox10G.Dock = System.Windows.Forms.DockStyle.Top
        TextBox10G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox10G.ForeColor = System.Drawing.Color.Blue
        TextBox10G.Location = New System.Drawing.Point(0, 15)
        TextBox10G.Name = "TextBox10G"
        TextBox10G.ReadOnly = True
        TextBox10G.Size = New System.Drawing.Size(254, 25)
        TextBox10G.TabIndex = 61
        TextBox10G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label9G.AutoSize = True
        Label9G.Dock = System.Windows.Forms.DockStyle.Top
        Label9G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label9G.ForeColor = System.Drawing.Color.Black
        Label9G.Location = New System.Drawing.Point(0, 0)
        Label9G.Name = "Label9G"
        Label9G.Size = New System.Drawing.Size(114, 15)
        Label9G.TabIndex = 60
        Label9G.Text = "Имя линии/трассы:"

        TabPage12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage12.Controls.Add(Button17)
        TabPage12.Controls.Add(GroupBox13)
        TabPage12.Controls.Add(Button18)
        TabPage12.Location = New System.Drawing.Point(4, 27)
        TabPage12.Name = "TabPage12"
        TabPage12.Size = New System.Drawing.Size(258, 578)
        TabPage12.TabIndex = 4
        TabPage12.Text = "Имя"
        Button17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Button17.BackgroundImage = CType(resources.GetObject("Button17.BackgroundImage"), System.Drawing.Image)
        Button17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button17.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Button17.Location = New System.Drawing.Point(3, 541)
        Button17.Name = "Button17"
        Button17.Size = New System.Drawing.Size(248, 30)
        Button17.TabIndex = 78
        Button17.Text = "Отменить"
        Button17.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        ToolTip1.SetToolTip(Button17, "Отменить все изменения!")
        Button17.UseVisualStyleBackColor = True
        GroupBox13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        GroupBox13.Controls.Add(Button29)
        GroupBox13.Controls.Add(ComboBox7)
        GroupBox13.Controls.Add(DataGridView100)
        GroupBox13.Dock = System.Windows.Forms.DockStyle.Top
        GroupBox13.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox13.Location = New System.Drawing.Point(0, 0)
        GroupBox13.Name = "GroupBox13"
        GroupBox13.Size = New System.Drawing.Size(254, 535)
        GroupBox13.TabIndex = 76
        GroupBox13.TabStop = False
        GroupBox13.Text = "Вариант трассы:"

        Button29.BackColor = System.Drawing.Color.White
        Button29.BackgroundImage = CType(resources.GetObject("Button29.BackgroundImage"), System.Drawing.Image)
        Button29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button29.Location = New System.Drawing.Point(226, 17)
        Button29.Name = "Button29"
        Button29.Size = New System.Drawing.Size(25, 25)
        Button29.TabIndex = 68
        Button29.Tag = "1"
        ToolTip1.SetToolTip(Button29, "Спецификация выбранного варианта")
        Button29.UseVisualStyleBackColor = False
        ComboBox7.BackColor = System.Drawing.Color.White
        ComboBox7.Dock = System.Windows.Forms.DockStyle.Top
        ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox7.DropDownWidth = 260
        ComboBox7.ForeColor = System.Drawing.Color.Black
        ComboBox7.FormattingEnabled = True
        ComboBox7.Location = New System.Drawing.Point(3, 18)
        ComboBox7.MaximumSize = New System.Drawing.Size(220, 0)
        ComboBox7.Name = "ComboBox7"
        ComboBox7.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox7.Size = New System.Drawing.Size(220, 23)
        ComboBox7.TabIndex = 63
        DataGridView100.AllowUserToAddRows = False
        DataGridView100.AllowUserToDeleteRows = False
        DataGridView100.AllowUserToResizeRows = False
        DataGridView100.BackgroundColor = System.Drawing.Color.White
        DataGridView100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView100.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView100.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        DataGridView100.ColumnHeadersHeight = 25
        DataGridView100.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView100.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.Column3, Me.DataGridViewImageColumn5})
        DataGridView100.ContextMenuStrip = ContextMenuStrip1
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView100.DefaultCellStyle = DataGridViewCellStyle3
        DataGridView100.EnableHeadersVisualStyles = False
        DataGridView100.GridColor = System.Drawing.Color.Black
        DataGridView100.Location = New System.Drawing.Point(3, 47)
        DataGridView100.Name = "DataGridView100"
        DataGridView100.RowHeadersVisible = False
        DataGridView100.RowHeadersWidth = DISTANCE
        DataGridView100.Size = New System.Drawing.Size(248, 485)
        DataGridView100.TabIndex = 32
        DataGridViewCheckBoxColumn4.HeaderText = ""
        DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        DataGridViewCheckBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewCheckBoxColumn4.ToolTipText = "Выбор линии/цепи"
        DataGridViewCheckBoxColumn4.Visible = False
        DataGridViewCheckBoxColumn4.Width = 25
        DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle4
        DataGridViewTextBoxColumn5.HeaderText = "Наименование линий"
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle5
        DataGridViewTextBoxColumn6.HeaderText = "L, м"
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn6.ToolTipText = "Установленная длина линии/цепи, м"
        DataGridViewTextBoxColumn6.Visible = False
        DataGridViewTextBoxColumn6.Width = 50
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        Column3.DefaultCellStyle = DataGridViewCellStyle6
        Column3.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Column3.HeaderText = "Муфта"
        Column3.Items.AddRange(New Object() {"Соед.", "Тран.", "Нет"})
        Column3.Name = "Column3"
        Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Column3.ToolTipText = "Наличие муфты для данной линии"
        Column3.Visible = False
        Column3.Width = 60
        DataGridViewImageColumn5.HeaderText = "info"
        DataGridViewImageColumn5.Image = CType(resources.GetObject("DataGridViewImageColumn5.Image"), System.Drawing.Image)
        DataGridViewImageColumn5.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        DataGridViewImageColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn5.Visible = False
        DataGridViewImageColumn5.Width = 30
        ContextMenuStrip1.BackColor = System.Drawing.Color.White
        ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem1, ToolStripMenuItem2})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New System.Drawing.Size(199, 48)
        ToolStripMenuItem1.BackColor = System.Drawing.Color.White
        ToolStripMenuItem1.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        ToolStripMenuItem1.Size = New System.Drawing.Size(198, 22)
        ToolStripMenuItem1.Text = "Добавить линию/цепь"
        ToolStripMenuItem2.BackColor = System.Drawing.Color.White
        ToolStripMenuItem2.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem2.Image = CType(resources.GetObject("ToolStripMenuItem2.Image"), System.Drawing.Image)
        ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        ToolStripMenuItem2.Size = New System.Drawing.Size(198, 22)
        ToolStripMenuItem2.Text = "Удалить линию/цепь"
        Button18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button18.BackgroundImage = CType(resources.GetObject("Button18.BackgroundImage"), System.Drawing.Image)
        Button18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button18.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button18.Location = New System.Drawing.Point(131, 541)
        Button18.Name = "Button18"
        Button18.Size = New System.Drawing.Size(120, 30)
        Button18.TabIndex = 79
        Button18.Text = "Применить"
        Button18.UseVisualStyleBackColor = True
        Button18.Visible = False
        Label15.AutoSize = True
        Label15.ForeColor = System.Drawing.Color.Red
        Label15.Location = New System.Drawing.Point(29, 3)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(221, 15)
        Label15.TabIndex = 15
        Label15.Text = "ВЫБЕРИ НА ТРАССЕ ЭЛЕМЕНТ КЛ!!!"


        TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage3.Controls.Add(GroupBox17)
        TabPage3.Controls.Add(GroupBox16)
        TabPage3.Controls.Add(TextBox50)
        TabPage3.Controls.Add(TextBox49)
        TabPage3.Controls.Add(Label67)
        TabPage3.Controls.Add(Label66)
        TabPage3.Controls.Add(RadioButton3)
        TabPage3.Controls.Add(RadioButton2)
        TabPage3.Controls.Add(RadioButton4)
        TabPage3.Controls.Add(RadioButton1)
        TabPage3.Controls.Add(ComboBox3)
        TabPage3.Controls.Add(Label70)
        TabPage3.Controls.Add(StatusStrip1)
        TabPage3.Controls.Add(ComboBox6)
        TabPage3.Controls.Add(Label65)
        TabPage3.Controls.Add(ToolStrip6)
        TabPage3.Location = New System.Drawing.Point(4, 24)
        TabPage3.Name = "TabPage3"
        TabPage3.Size = New System.Drawing.Size(276, 619)
        TabPage3.TabIndex = 2
        TabPage3.Text = "Оформление трассы"
        'GroupBox17
        GroupBox17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        GroupBox17.Controls.Add(Panel2)
        GroupBox17.Controls.Add(Panel1)
        GroupBox17.Controls.Add(RichTextBox2)
        GroupBox17.Dock = System.Windows.Forms.DockStyle.Fill
        GroupBox17.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox17.Location = New System.Drawing.Point(0, 384)
        GroupBox17.Name = "GroupBox17"
        GroupBox17.Size = New System.Drawing.Size(272, 209)
        GroupBox17.TabIndex = 65
        GroupBox17.TabStop = False
        GroupBox17.Text = "Параметры трассы:"

        Panel2.Controls.Add(DataGridView2)
        Panel2.Location = New System.Drawing.Point(37, 88)
        Panel2.Name = "Panel2"
        Panel2.Size = New System.Drawing.Size(200, 100)
        Panel2.TabIndex = 33
        Panel2.Visible = False
        DataGridView2.AllowUserToAddRows = False
        DataGridView2.AllowUserToDeleteRows = False
        DataGridView2.AllowUserToResizeRows = False
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.White
        DataGridView2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle20
        DataGridView2.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn30, Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewButtonColumn3, Me.DataGridViewTextBoxColumn34, Me.DataGridViewButtonColumn4, Me.DataGridViewTextBoxColumn35, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37, Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39, Me.DataGridViewTextBoxColumn40, Me.DataGridViewTextBoxColumn41, Me.DataGridViewCheckBoxColumn7, Me.DataGridViewTextBoxColumn42, Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn44, Me.DataGridViewTextBoxColumn45, Me.DataGridViewImageColumn6, Me.DataGridViewImageColumn7, Me.DataGridViewImageColumn8, Me.DataGridViewTextBoxColumn46, Me.DataGridViewTextBoxColumn47, Me.DataGridViewTextBoxColumn48, Me.DataGridViewTextBoxColumn49, Me.DataGridViewTextBoxColumn50, Me.DataGridViewTextBoxColumn51, Me.DataGridViewTextBoxColumn52, Me.DataGridViewCheckBoxColumn8})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView2.DefaultCellStyle = DataGridViewCellStyle2
        DataGridView2.EnableHeadersVisualStyles = False
        DataGridView2.GridColor = System.Drawing.Color.Black
        DataGridView2.Location = New System.Drawing.Point(8, 8)
        DataGridView2.Name = "DataGridView2"
        DataGridView2.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        DataGridView2.RowHeadersWidth = 30
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridView2.RowsDefaultCellStyle = DataGridViewCellStyle8
        DataGridView2.Size = New System.Drawing.Size(189, 89)
        DataGridView2.TabIndex = 18
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle9
        DataGridViewTextBoxColumn30.Frozen = True
        DataGridViewTextBoxColumn30.HeaderText = "Handle"
        DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        DataGridViewTextBoxColumn30.ReadOnly = True
        DataGridViewTextBoxColumn30.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn30.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn30.Visible = False
        DataGridViewCheckBoxColumn1.Frozen = True
        DataGridViewCheckBoxColumn1.HeaderText = ""
        DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        DataGridViewCheckBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewCheckBoxColumn1.ToolTipText = "Выбор"
        DataGridViewCheckBoxColumn1.Visible = False
        DataGridViewCheckBoxColumn1.Width = 30
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle10
        DataGridViewTextBoxColumn31.Frozen = True
        DataGridViewTextBoxColumn31.HeaderText = "Префикс"
        DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        DataGridViewTextBoxColumn31.ReadOnly = True
        DataGridViewTextBoxColumn31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn31.ToolTipText = "Префикс точки"
        DataGridViewTextBoxColumn31.Width = 80
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.NullValue = Nothing
        DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle11
        DataGridViewTextBoxColumn32.Frozen = True
        DataGridViewTextBoxColumn32.HeaderText = "№ Точки"
        DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        DataGridViewTextBoxColumn32.ReadOnly = True
        DataGridViewTextBoxColumn32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn32.ToolTipText = "Номер точки"
        DataGridViewTextBoxColumn32.Width = 80
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle12
        DataGridViewTextBoxColumn33.HeaderText = "Имя линии"
        DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        DataGridViewTextBoxColumn33.ReadOnly = True
        DataGridViewTextBoxColumn33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn33.ToolTipText = "Имя линии (атрибут)"
        DataGridViewTextBoxColumn33.Width = 200
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewButtonColumn3.DefaultCellStyle = DataGridViewCellStyle13
        DataGridViewButtonColumn3.HeaderText = "Наименование"
        DataGridViewButtonColumn3.Name = "DataGridViewButtonColumn3"
        DataGridViewButtonColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewButtonColumn3.Text = "Открыть"
        DataGridViewButtonColumn3.ToolTipText = "Наименование линий/цепей"
        DataGridViewButtonColumn3.UseColumnTextForButtonValue = True
        DataGridViewButtonColumn3.Visible = False
        DataGridViewButtonColumn3.Width = 120
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn34.DefaultCellStyle = DataGridViewCellStyle14
        DataGridViewTextBoxColumn34.HeaderText = "Тип трассы"
        DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        DataGridViewTextBoxColumn34.ReadOnly = True
        DataGridViewTextBoxColumn34.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn34.ToolTipText = "Наименование элемента трассы"
        DataGridViewTextBoxColumn34.Width = 150
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        DataGridViewButtonColumn4.DefaultCellStyle = DataGridViewCellStyle18
        DataGridViewButtonColumn4.HeaderText = "Геометрия"
        DataGridViewButtonColumn4.Name = "DataGridViewButtonColumn4"
        DataGridViewButtonColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewButtonColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        DataGridViewButtonColumn4.Text = "Открыть"
        DataGridViewButtonColumn4.ToolTipText = "Открыть параметры геометрии элемента трассы"
        DataGridViewButtonColumn4.UseColumnTextForButtonValue = True
        DataGridViewButtonColumn4.Visible = False
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle19
    End Sub

End Class
