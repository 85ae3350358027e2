Partial Class Корректировка_новая
    Inherits System.Windows.Forms.Form




    'Требуется конструктором форм Windows Forms
    'Для модификации используйте конструктор форм Windows Form.  
    'Не изменяйте его в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Корректировка_новая))
        Me.Button9G.UseVisualStyleBackColor = True
        Me.Button1G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button1G.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button1G.Location = New System.Drawing.Point(152, 1)
        Me.Button1G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button1G.Name = "Button1G"
        Me.Button1G.Size = New System.Drawing.Size(24, 25)
        Me.Button1G.TabIndex = 38
        Me.Button1G.Text = "П"
        Me.ToolTip1.SetToolTip(Me.Button1G, "Пикетаж!")
        Me.Button1G.UseVisualStyleBackColor = True
        Me.ButtonHG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonHG.Dock = System.Windows.Forms.DockStyle.Left
        Me.ButtonHG.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ButtonHG.Location = New System.Drawing.Point(246, 1)
        Me.ButtonHG.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonHG.Name = "ButtonHG"
        Me.ButtonHG.Size = New System.Drawing.Size(25, 25)
        Me.ButtonHG.TabIndex = 37
        Me.ButtonHG.Text = "H"
        Me.ToolTip1.SetToolTip(Me.ButtonHG, "Размер шрифта!")
        Me.ButtonHG.UseVisualStyleBackColor = True
        Me.ButtonHGV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonHGV.Dock = System.Windows.Forms.DockStyle.Left
        Me.ButtonHGV.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ButtonHGV.Location = New System.Drawing.Point(247, 1)
        Me.ButtonHGV.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonHGV.Name = "ButtonHGV"
        Me.ButtonHGV.Size = New System.Drawing.Size(25, 23)
        Me.ButtonHGV.TabIndex = 82
        Me.ButtonHGV.Text = "H"
        Me.ToolTip1.SetToolTip(Me.ButtonHGV, "Размер шрифта выноски ЗП!")
        Me.ButtonHGV.UseVisualStyleBackColor = True
        Me.Button7.BackgroundImage = CType(resources.GetObject("Button7.BackgroundImage"), System.Drawing.Image)
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button7.Location = New System.Drawing.Point(3, 32)
        Me.Button7.Margin = New System.Windows.Forms.Padding(1)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(62, 53)
        Me.Button7.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.Button7, """Привязанные"" профили!")
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button3V.BackgroundImage = CType(resources.GetObject("Button3V.BackgroundImage"), System.Drawing.Image)
        Me.Button3V.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button3V.Location = New System.Drawing.Point(248, 1)
        Me.Button3V.Margin = New System.Windows.Forms.Padding(1)
        Me.Button3V.Name = "Button3V"
        Me.Button3V.Size = New System.Drawing.Size(25, 25)
        Me.Button3V.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.Button3V, "Список линий!")
        Me.Button3V.UseVisualStyleBackColor = True
        Me.Button7V.BackgroundImage = CType(resources.GetObject("Button7V.BackgroundImage"), System.Drawing.Image)
        Me.Button7V.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7V.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.Button7V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button7V.Location = New System.Drawing.Point(121, 1)
        Me.Button7V.Margin = New System.Windows.Forms.Padding(1)
        Me.Button7V.Name = "Button7V"
        Me.Button7V.Size = New System.Drawing.Size(25, 26)
        Me.Button7V.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.Button7V, "Показать опору!")
        Me.Button7V.UseVisualStyleBackColor = True
        Me.Label7V.AutoSize = True
        Me.Label7V.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7V.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label7V.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7V.ForeColor = System.Drawing.Color.Black
        Me.Label7V.Location = New System.Drawing.Point(1, 1)
        Me.Label7V.Margin = New System.Windows.Forms.Padding(1)
        Me.Label7V.Name = "Label7V"
        Me.Label7V.Size = New System.Drawing.Size(95, 26)
        Me.Label7V.TabIndex = 5
        Me.Label7V.Text = "Номер опоры:"
        Me.Label7V.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label7V, "Префикс и номер опоры:")
        Me.ButtonHV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonHV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonHV.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ButtonHV.Location = New System.Drawing.Point(248, 1)
        Me.ButtonHV.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonHV.Name = "ButtonHV"
        Me.ButtonHV.Size = New System.Drawing.Size(25, 26)
        Me.ButtonHV.TabIndex = 57
        Me.ButtonHV.Text = "H"
        Me.ToolTip1.SetToolTip(Me.ButtonHV, "Размер шрифта!")
        Me.ButtonHV.UseVisualStyleBackColor = True
        Me.Button4V.BackgroundImage = CType(resources.GetObject("Button4V.BackgroundImage"), System.Drawing.Image)
        Me.Button4V.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button4V.Location = New System.Drawing.Point(248, 1)
        Me.Button4V.Margin = New System.Windows.Forms.Padding(1)
        Me.Button4V.Name = "Button4V"
        Me.Button4V.Size = New System.Drawing.Size(25, 26)
        Me.Button4V.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.Button4V, "Определить отметку земли")
        Me.Button4V.UseVisualStyleBackColor = True
        Me.ButtonHV2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonHV2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonHV2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ButtonHV2.Location = New System.Drawing.Point(235, 1)
        Me.ButtonHV2.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonHV2.Name = "ButtonHV2"
        Me.ButtonHV2.Size = New System.Drawing.Size(32, 26)
        Me.ButtonHV2.TabIndex = 64
        Me.ButtonHV2.Text = "H"
        Me.ToolTip1.SetToolTip(Me.ButtonHV2, "Размер шрифта!")
        Me.ButtonHV2.UseVisualStyleBackColor = True
        Me.Button8V.BackgroundImage = CType(resources.GetObject("Button8V.BackgroundImage"), System.Drawing.Image)
        Me.Button8V.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button8V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button8V.Location = New System.Drawing.Point(64, 1)
        Me.Button8V.Margin = New System.Windows.Forms.Padding(1)
        Me.Button8V.Name = "Button8V"
        Me.Button8V.Size = New System.Drawing.Size(25, 26)
        Me.Button8V.TabIndex = 65
        Me.ToolTip1.SetToolTip(Me.Button8V, "Показать опору!")
        Me.Button8V.UseVisualStyleBackColor = True
        Me.Button9V.BackgroundImage = CType(resources.GetObject("Button9V.BackgroundImage"), System.Drawing.Image)
        Me.Button9V.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button9V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button9V.Location = New System.Drawing.Point(208, 1)
        Me.Button9V.Margin = New System.Windows.Forms.Padding(1)
        Me.Button9V.Name = "Button9V"
        Me.Button9V.Size = New System.Drawing.Size(25, 26)
        Me.Button9V.TabIndex = 66
        Me.ToolTip1.SetToolTip(Me.Button9V, "Показать опору!")
        Me.Button9V.UseVisualStyleBackColor = True
        Me.PictureBox7V.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox7V.BackgroundImage = CType(resources.GetObject("PictureBox7V.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox7V.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox7V.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox7V.Location = New System.Drawing.Point(206, 1)
        Me.PictureBox7V.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox7V.Name = "PictureBox7V"
        Me.PictureBox7V.Size = New System.Drawing.Size(25, 24)
        Me.PictureBox7V.TabIndex = 39
        Me.PictureBox7V.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox7V, "Нагрузка отсутствует!")
        Me.PictureBox8V.BackgroundImage = CType(resources.GetObject("PictureBox8V.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox8V.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox8V.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox8V.Location = New System.Drawing.Point(235, 1)
        Me.PictureBox8V.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox8V.Name = "PictureBox8V"
        Me.PictureBox8V.Size = New System.Drawing.Size(27, 24)
        Me.PictureBox8V.TabIndex = 38
        Me.PictureBox8V.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox8V, "На опоре есть нагрузка!")
        Me.PictureBox8V.Visible = False
        Me.TextBox4V.BackColor = System.Drawing.Color.White
        Me.TextBox4V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox4V.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox4V.ForeColor = System.Drawing.Color.Black
        Me.TextBox4V.Location = New System.Drawing.Point(71, 1)
        Me.TextBox4V.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox4V.Name = "TextBox4V"
        Me.TextBox4V.Size = New System.Drawing.Size(45, 25)
        Me.TextBox4V.TabIndex = 16
        Me.TextBox4V.Text = "100"
        Me.TextBox4V.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox4V, "Установленная длина, м")
        Me.Label35.AutoSize = True
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label35.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(1, 1)
        Me.Label35.Margin = New System.Windows.Forms.Padding(1)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(95, 26)
        Me.Label35.TabIndex = 5
        Me.Label35.Text = "Номер опоры:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label35, "Префикс и номер опоры:")
        Me.ComboBox18V.BackColor = System.Drawing.Color.White
        Me.ComboBox18V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox18V.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox18V.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox18V.ForeColor = System.Drawing.Color.Black
        Me.ComboBox18V.FormattingEnabled = True
        Me.ComboBox18V.Location = New System.Drawing.Point(140, 1)
        Me.ComboBox18V.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox18V.Name = "ComboBox18V"
        Me.ComboBox18V.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox18V.Size = New System.Drawing.Size(137, 26)
        Me.ComboBox18V.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.ComboBox18V, "Грозозащитный трос!")
        Me.ComboBox1.BackColor = System.Drawing.Color.White
        Me.ComboBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(197, 1)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox1.Size = New System.Drawing.Size(47, 26)
        Me.ComboBox1.Sorted = True
        Me.ComboBox1.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.ComboBox1, "Количество проводов/кабелей!")
        Me.ComboBox2.BackColor = System.Drawing.Color.White
        Me.ComboBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox2.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(117, 1)
        Me.ComboBox2.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox2.Size = New System.Drawing.Size(28, 26)
        Me.ComboBox2.Sorted = True
        Me.ComboBox2.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.ComboBox2, "Количество проводов/кабелей!")
        Me.ComboBox2.Visible = False
        Me.Button100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button100.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button100.Location = New System.Drawing.Point(1, 1)
        Me.Button100.Margin = New System.Windows.Forms.Padding(1)
        Me.Button100.Name = "Button100"
        Me.Button100.Size = New System.Drawing.Size(61, 26)
        Me.Button100.TabIndex = 67
        Me.Button100.Text = "ВКЛ"
        Me.ToolTip1.SetToolTip(Me.Button100, "Выноска провода!")
        Me.Button100.UseVisualStyleBackColor = True
        Me.Label32.AutoSize = True
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label32.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label32.Location = New System.Drawing.Point(1, 1)
        Me.Label32.Margin = New System.Windows.Forms.Padding(1)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(68, 26)
        Me.Label32.TabIndex = 63
        Me.Label32.Text = "L=100"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label32, "Длина по плану!")
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox1.Location = New System.Drawing.Point(254, 3)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(9, 3, 3, 3)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(21, 22)
        Me.CheckBox1.TabIndex = 13
        Me.CheckBox1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Наличие провода!")
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton27, Me.ToolStripDropDownButton1, Me.ToolStripButton28, Me.ToolStripSplitButton8, Me.ToolStripSplitButton8T, Me.ToolStripButton4})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(294, 25)
        Me.ToolStrip1.TabIndex = 64
        Me.ToolStrip1.Text = "ToolStrip1"
        Me.ToolStripButton1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "Последний набор!"
        Me.ToolStripButton27.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton27.Image = CType(resources.GetObject("ToolStripButton27.Image"), System.Drawing.Image)
        Me.ToolStripButton27.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton27.Name = "ToolStripButton27"
        Me.ToolStripButton27.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton27.Text = "Предыдущий участок!"
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(157, 22)
        Me.ToolStripDropDownButton1.Text = "Выберите КВЛ на трассе!"
        Me.ToolStripButton28.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton28.Image = CType(resources.GetObject("ToolStripButton28.Image"), System.Drawing.Image)
        Me.ToolStripButton28.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton28.Name = "ToolStripButton28"
        Me.ToolStripButton28.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton28.Text = "Следующий участок!"
        Me.ToolStripSplitButton8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSplitButton8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStripSplitButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem40, Me.ToolStripMenuItem41, Me.ToolStripMenuItem60, Me.ToolStripTextBox5, Me.ToolStripMenuItem61, Me.ToolStripTextBox6})
        Me.ToolStripSplitButton8.ForeColor = System.Drawing.Color.White
        Me.ToolStripSplitButton8.Image = CType(resources.GetObject("ToolStripSplitButton8.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton8.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.ToolStripSplitButton8.Name = "ToolStripSplitButton8"
        Me.ToolStripSplitButton8.Size = New System.Drawing.Size(32, 22)
        Me.ToolStripSplitButton8.Text = "Выбор линии!"
        Me.ToolStripSplitButton8.Visible = False
        Me.ToolStripMenuItem40.BackColor = System.Drawing.Color.Gray
        Me.ToolStripMenuItem40.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem40.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem40.Image = CType(resources.GetObject("ToolStripMenuItem40.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(279, 22)
        Me.ToolStripMenuItem40.Text = "1. Выбрать всю линию"
        Me.ToolStripMenuItem41.BackColor = System.Drawing.Color.Gray
        Me.ToolStripMenuItem41.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem41.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem41.Image = CType(resources.GetObject("ToolStripMenuItem41.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Size = New System.Drawing.Size(279, 22)
        Me.ToolStripMenuItem41.Text = "2. Выбрать линию одного варианта"
        Me.ToolStripMenuItem60.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripMenuItem60.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem60.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem60.Name = "ToolStripMenuItem60"
        Me.ToolStripMenuItem60.Size = New System.Drawing.Size(279, 22)
        Me.ToolStripMenuItem60.Text = "Номер начальной точки:"
        Me.ToolStripTextBox5.BackColor = System.Drawing.Color.White
        Me.ToolStripTextBox5.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripTextBox5.ForeColor = System.Drawing.Color.Black
        Me.ToolStripTextBox5.Name = "ToolStripTextBox5"
        Me.ToolStripTextBox5.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripMenuItem61.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripMenuItem61.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem61.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem61.Name = "ToolStripMenuItem61"
        Me.ToolStripMenuItem61.Size = New System.Drawing.Size(279, 22)
        Me.ToolStripMenuItem61.Text = "Номер конечной точки:"
        Me.ToolStripTextBox6.BackColor = System.Drawing.Color.White
        Me.ToolStripTextBox6.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripTextBox6.ForeColor = System.Drawing.Color.Black
        Me.ToolStripTextBox6.Name = "ToolStripTextBox6"
        Me.ToolStripTextBox6.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripSplitButton8T.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSplitButton8T.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStripSplitButton8T.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton8T.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4})
        Me.ToolStripSplitButton8T.ForeColor = System.Drawing.Color.White
        Me.ToolStripSplitButton8T.Image = CType(resources.GetObject("ToolStripSplitButton8T.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton8T.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton8T.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.ToolStripSplitButton8T.Name = "ToolStripSplitButton8T"
        Me.ToolStripSplitButton8T.Size = New System.Drawing.Size(32, 22)
        Me.ToolStripSplitButton8T.Text = "Выбор линии!"
        Me.ToolStripSplitButton8T.Visible = False
        Me.ToolStripMenuItem4.BackColor = System.Drawing.Color.Gray
        Me.ToolStripMenuItem4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem4.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem4.Image = CType(resources.GetObject("ToolStripMenuItem4.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItem4.Text = "1. Выбрать все аналоги"
        Me.ToolStripButton4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(64, 22)
        Me.ToolStripButton4.Text = "Выбор"
        Me.ToolStripButton4.ToolTipText = "Выбор / поиск опоры!"
        Me.ToolStripButton4.Visible = False
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel1MinSize = 100
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl2)
        Me.SplitContainer1.Panel2MinSize = 100
        Me.SplitContainer1.Size = New System.Drawing.Size(294, 593)
        Me.SplitContainer1.SplitterDistance = 450
        Me.SplitContainer1.SplitterWidth = 3
        Me.SplitContainer1.TabIndex = 65
        Me.SplitContainer1.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(290, 446)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel11)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel10)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel9)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel8)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel12)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.TabPage1.Size = New System.Drawing.Size(282, 416)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "КЛ"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 3
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.Button10, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.TextBox16, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(2, 346)
        Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel11.TabIndex = 14
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.Color.White
        Me.TextBox16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox16.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox16.ForeColor = System.Drawing.Color.Black
        Me.TextBox16.Location = New System.Drawing.Point(179, 1)
        Me.TextBox16.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(66, 25)
        Me.TextBox16.TabIndex = 6
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label14.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(1, 1)
        Me.Label14.Margin = New System.Windows.Forms.Padding(1)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(154, 25)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Проектные отметки, м:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.Button9, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBox15, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(2, 319)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel10.TabIndex = 13
        '
        'TextBox15
        '
        Me.TextBox15.BackColor = System.Drawing.Color.White
        Me.TextBox15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox15.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox15.ForeColor = System.Drawing.Color.Black
        Me.TextBox15.Location = New System.Drawing.Point(179, 1)
        Me.TextBox15.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(66, 25)
        Me.TextBox15.TabIndex = 5
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label13.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(1, 1)
        Me.Label13.Margin = New System.Windows.Forms.Padding(1)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(125, 25)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Отметка земли, м:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.TextBox14, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(2, 292)
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel9.TabIndex = 12
        '
        'TextBox14
        '
        Me.TextBox14.BackColor = System.Drawing.Color.White
        Me.TextBox14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox14.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox14.ForeColor = System.Drawing.Color.Black
        Me.TextBox14.Location = New System.Drawing.Point(179, 1)
        Me.TextBox14.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(94, 25)
        Me.TextBox14.TabIndex = 4
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label12.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(1, 1)
        Me.Label12.Margin = New System.Windows.Forms.Padding(1)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(161, 25)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Длина установленная, м:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.TextBox13, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(2, 265)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel8.TabIndex = 11
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.Color.White
        Me.TextBox13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox13.Enabled = False
        Me.TextBox13.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox13.ForeColor = System.Drawing.Color.Black
        Me.TextBox13.Location = New System.Drawing.Point(179, 1)
        Me.TextBox13.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.ReadOnly = True
        Me.TextBox13.Size = New System.Drawing.Size(94, 25)
        Me.TextBox13.TabIndex = 3
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label11.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(1, 1)
        Me.Label11.Margin = New System.Windows.Forms.Padding(1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(145, 25)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Длина КЛ по плану, м:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Button1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonH, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox12, 2, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(2, 238)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel5.TabIndex = DISTANCE
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label10.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(1, 1)
        Me.Label10.Margin = New System.Windows.Forms.Padding(1)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(117, 25)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Номер точки КЛ:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.Color.White
        Me.TextBox12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox12.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox12.ForeColor = System.Drawing.Color.Black
        Me.TextBox12.Location = New System.Drawing.Point(178, 1)
        Me.TextBox12.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(66, 25)
        Me.TextBox12.TabIndex = 2
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(2, 53)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox3.Size = New System.Drawing.Size(274, 185)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Параметры отображения трассы:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox13, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox2, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanelV3, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanelV2, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanelR1, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanelV1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox1, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox3, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Button2, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 18)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(268, 164)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Location = New System.Drawing.Point(69, 56)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(62, 76)
        Me.PictureBox2.TabIndex = DISTANCE
        Me.PictureBox2.TabStop = False
        '
        'TableLayoutPanelV3
        '
        Me.TableLayoutPanelV3.ColumnCount = 1
        Me.TableLayoutPanelV3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelV3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelV3.Controls.Add(Me.TableLayoutPanel7, 0, 0)
        Me.TableLayoutPanelV3.Controls.Add(Me.TextBox17, 0, 1)
        Me.TableLayoutPanelV3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelV3.Location = New System.Drawing.Point(200, 2)
        Me.TableLayoutPanelV3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanelV3.Name = "TableLayoutPanelV3"
        Me.TableLayoutPanelV3.RowCount = 2
        Me.TableLayoutPanelV3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelV3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelV3.Size = New System.Drawing.Size(66, 51)
        Me.TableLayoutPanelV3.TabIndex = 8
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Button4, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.CheckBox8, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(66, 25)
        Me.TableLayoutPanel7.TabIndex = 4
        '
        'TextBox17
        '
        Me.TextBox17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox17.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox17.Location = New System.Drawing.Point(5, 25)
        Me.TextBox17.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(56, 25)
        Me.TextBox17.TabIndex = 11
        Me.TextBox17.Text = "0,5"
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanelV2
        '
        Me.TableLayoutPanelV2.ColumnCount = 1
        Me.TableLayoutPanelV2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelV2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelV2.Controls.Add(Me.TableLayoutPanel6, 0, 0)
        Me.TableLayoutPanelV2.Controls.Add(Me.TextBox18, 0, 1)
        Me.TableLayoutPanelV2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelV2.Location = New System.Drawing.Point(134, 2)
        Me.TableLayoutPanelV2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanelV2.Name = "TableLayoutPanelV2"
        Me.TableLayoutPanelV2.RowCount = 2
        Me.TableLayoutPanelV2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelV2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelV2.Size = New System.Drawing.Size(64, 51)
        Me.TableLayoutPanelV2.TabIndex = 7
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Button5, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.CheckBox10, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(64, 25)
        Me.TableLayoutPanel6.TabIndex = 4
        '
        'TextBox18
        '
        Me.TextBox18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox18.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox18.Location = New System.Drawing.Point(5, 25)
        Me.TextBox18.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(54, 25)
        Me.TextBox18.TabIndex = DISTANCE
        Me.TextBox18.Text = "0,5"
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanelR1
        '
        Me.TableLayoutPanelR1.ColumnCount = 2
        Me.TableLayoutPanelR1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanelR1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanelR1.Controls.Add(Me.TextBox21, 0, 0)
        Me.TableLayoutPanelR1.Controls.Add(Me.CheckBox12, 0, 0)
        Me.TableLayoutPanelR1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelR1.Location = New System.Drawing.Point(68, 135)
        Me.TableLayoutPanelR1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanelR1.Name = "TableLayoutPanelR1"
        Me.TableLayoutPanelR1.RowCount = 1
        Me.TableLayoutPanelR1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelR1.Size = New System.Drawing.Size(64, 27)
        Me.TableLayoutPanelR1.TabIndex = 5
        '
        'TextBox21
        '
        Me.TextBox21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox21.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox21.Location = New System.Drawing.Point(26, 1)
        Me.TextBox21.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(37, 25)
        Me.TextBox21.TabIndex = 7
        Me.TextBox21.Text = "1"
        Me.TextBox21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.CheckBox11, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox20, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(200, 135)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(66, 27)
        Me.TableLayoutPanel3.TabIndex = 6
        '
        'TextBox20
        '
        Me.TextBox20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox20.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox20.Location = New System.Drawing.Point(1, 1)
        Me.TextBox20.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(37, 25)
        Me.TextBox20.TabIndex = 8
        Me.TextBox20.Text = "1"
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanelV1
        '
        Me.TableLayoutPanelV1.ColumnCount = 1
        Me.TableLayoutPanelV1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelV1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelV1.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanelV1.Controls.Add(Me.TextBox19, 0, 1)
        Me.TableLayoutPanelV1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelV1.Location = New System.Drawing.Point(68, 2)
        Me.TableLayoutPanelV1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanelV1.Name = "TableLayoutPanelV1"
        Me.TableLayoutPanelV1.RowCount = 2
        Me.TableLayoutPanelV1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelV1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanelV1.Size = New System.Drawing.Size(64, 51)
        Me.TableLayoutPanelV1.TabIndex = 3
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Button6, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CheckBox9, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(64, 25)
        Me.TableLayoutPanel4.TabIndex = 4
        '
        'TextBox19
        '
        Me.TextBox19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox19.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox19.Location = New System.Drawing.Point(5, 25)
        Me.TextBox19.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(54, 25)
        Me.TextBox19.TabIndex = 9
        Me.TextBox19.Text = "0,5"
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 45)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ВОЛС"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 138)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "КЛ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(135, 56)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(62, 76)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.Location = New System.Drawing.Point(201, 56)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(64, 76)
        Me.PictureBox3.TabIndex = 11

    End Sub


End Class
