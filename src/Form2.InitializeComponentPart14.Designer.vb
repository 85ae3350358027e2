Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart14()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Dim DataGridViewCellStyle131 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle132 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle133 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle134 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle135 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle131.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle131.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle131.ForeColor = System.Drawing.Color.Black
        Column44.DefaultCellStyle = DataGridViewCellStyle131
        Column44.HeaderText = "Xo0, Ом/км"
        Column44.Name = "Column44"
        Column44.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column44.ToolTipText = "Удельное реактивное сопротивление нулевого проводника"
        Column44.Visible = False
        DataGridViewCellStyle132.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle132.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle132.ForeColor = System.Drawing.Color.Black
        Column8.DefaultCellStyle = DataGridViewCellStyle132
        Column8.HeaderText = "Iрасч, А"
        Column8.Name = "Column8"
        Column8.ReadOnly = True
        Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column8.ToolTipText = "Максимальный ток в фазе, А"
        Column8.Visible = False
        Column8.Width = 55
        DataGridViewCellStyle133.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle133.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle133.ForeColor = System.Drawing.Color.Black
        Column9.DefaultCellStyle = DataGridViewCellStyle133
        Column9.HeaderText = "Iкз, кА"
        Column9.Name = "Column9"
        Column9.ReadOnly = True
        Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column9.Visible = False
        Column9.Width = 55
        DataGridViewCellStyle134.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle134.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle134.ForeColor = System.Drawing.Color.Black
        Column10.DefaultCellStyle = DataGridViewCellStyle134
        Column10.HeaderText = "Sэк.пл., мм2"
        Column10.Name = "Column10"
        Column10.ReadOnly = True
        Column10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column10.Visible = False
        DataGridViewCellStyle135.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle135.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle135.ForeColor = System.Drawing.Color.Black
        Column11.DefaultCellStyle = DataGridViewCellStyle135
        Column11.HeaderText = "dU, %"
        Column11.Name = "Column11"
        Column11.ReadOnly = True
        Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column11.ToolTipText = "Потеря напряжения, %"
        Column11.Visible = False
        Column11.Width = 55
        Column12.HeaderText = "Sжилы"
        Column12.Name = "Column12"
        Column12.Visible = False
        Column28.HeaderText = "Косинус"
        Column28.Name = "Column28"
        Column28.Visible = False
        Column29.HeaderText = "ТОКИ"
        Column29.Name = "Column29"
        Column29.Visible = False
        Column40.HeaderText = "Вид линии"
        Column40.Name = "Column40"
        Column40.Visible = False
        Column40.Width = 150
        ToolStrip2.AutoSize = False
        ToolStrip2.BackColor = System.Drawing.Color.Green
        ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton6, Me.ToolStripSeparator1, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripSeparator3, Me.ToolStripButton4, Me.ToolStripButton7, Me.ToolStripSeparator14, Me.ToolStripButton32, Me.ToolStripButton37, Me.ToolStripSeparator15, Me.ToolStripSeparator20, Me.ToolStripButton35, Me.ToolStripButton34, Me.ToolStripButton36, Me.ToolStripSeparator19, Me.ToolStripLabel1, Me.ToolStripButton27, Me.ToolStripButton9})
        ToolStrip2.Location = New System.Drawing.Point(223, 3)
        ToolStrip2.Name = "ToolStrip2"
        ToolStrip2.Size = New System.Drawing.Size(1246, 30)
        ToolStrip2.TabIndex = 15
        ToolStrip2.Text = "ToolStrip2"
        ToolStripButton6.AutoSize = False
        ToolStripButton6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton6.ForeColor = System.Drawing.Color.Black
        ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton6.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        ToolStripButton6.Name = "ToolStripButton6"
        ToolStripButton6.Size = New System.Drawing.Size(120, 22)
        ToolStripButton6.Text = "Параметры сети"
        ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New System.Drawing.Size(6, 30)
        ToolStripButton2.AutoSize = False
        ToolStripButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton2.ForeColor = System.Drawing.Color.Black
        ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton2.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        ToolStripButton2.Name = "ToolStripButton2"
        ToolStripButton2.Size = New System.Drawing.Size(120, 22)
        ToolStripButton2.Text = "Параметры провода"
        ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New System.Drawing.Size(6, 30)
        ToolStripButton3.AutoSize = False
        ToolStripButton3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton3.ForeColor = System.Drawing.Color.Black
        ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton3.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        ToolStripButton3.Name = "ToolStripButton3"
        ToolStripButton3.Size = New System.Drawing.Size(120, 22)
        ToolStripButton3.Text = "Результат"
        ToolStripSeparator3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New System.Drawing.Size(6, 30)
        ToolStripButton4.AutoSize = False
        ToolStripButton4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton4.ForeColor = System.Drawing.Color.Black
        ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton4.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        ToolStripButton4.Name = "ToolStripButton4"
        ToolStripButton4.Size = New System.Drawing.Size(120, 22)
        ToolStripButton4.Text = "Свернуть таблицу"
        ToolStripButton7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        ToolStripButton7.AutoSize = False
        ToolStripButton7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton7.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripButton7.ForeColor = System.Drawing.Color.Black
        ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton7.Margin = New System.Windows.Forms.Padding(2, 1, 5, 2)
        ToolStripButton7.Name = "ToolStripButton7"
        ToolStripButton7.Size = New System.Drawing.Size(97, 23)
        ToolStripButton7.Text = "СОХРАНИТЬ"
        ToolStripButton7.ToolTipText = "Сохранить параметры в файл dwg"
        ToolStripSeparator14.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        ToolStripSeparator14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        ToolStripSeparator14.Name = "ToolStripSeparator14"
        ToolStripSeparator14.Size = New System.Drawing.Size(6, 30)
        ToolStripButton32.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        ToolStripButton32.AutoSize = False
        ToolStripButton32.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton32.ForeColor = System.Drawing.Color.Black
        ToolStripButton32.Image = CType(resources.GetObject("ToolStripButton32.Image"), System.Drawing.Image)
        ToolStripButton32.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton32.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        ToolStripButton32.Name = "ToolStripButton32"
        ToolStripButton32.Size = New System.Drawing.Size(90, 23)
        ToolStripButton32.Text = "Сохранить"
        ToolStripButton32.ToolTipText = "Сохранить результат в Word"
        ToolStripButton37.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        ToolStripButton37.AutoSize = False
        ToolStripButton37.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton37.ForeColor = System.Drawing.Color.Black
        ToolStripButton37.Image = CType(resources.GetObject("ToolStripButton37.Image"), System.Drawing.Image)
        ToolStripButton37.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton37.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        ToolStripButton37.Name = "ToolStripButton37"
        ToolStripButton37.Size = New System.Drawing.Size(90, 23)
        ToolStripButton37.Text = "Загрузить"
        ToolStripButton37.ToolTipText = "Загрузить данные из расчета Word"
        ToolStripSeparator15.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        ToolStripSeparator15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        ToolStripSeparator15.Name = "ToolStripSeparator15"
        ToolStripSeparator15.Size = New System.Drawing.Size(6, 30)
        ToolStripSeparator20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        ToolStripSeparator20.Name = "ToolStripSeparator20"
        ToolStripSeparator20.Size = New System.Drawing.Size(6, 30)
        ToolStripButton35.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton35.Image = CType(resources.GetObject("ToolStripButton35.Image"), System.Drawing.Image)
        ToolStripButton35.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton35.Name = "ToolStripButton35"
        ToolStripButton35.Size = New System.Drawing.Size(23, 27)
        ToolStripButton35.Text = "Очистить таблицу"
        ToolStripButton34.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton34.Image = CType(resources.GetObject("ToolStripButton34.Image"), System.Drawing.Image)
        ToolStripButton34.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton34.Name = "ToolStripButton34"
        ToolStripButton34.Size = New System.Drawing.Size(23, 27)
        ToolStripButton34.Text = "Добавить пролёт"
        ToolStripButton36.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton36.Image = CType(resources.GetObject("ToolStripButton36.Image"), System.Drawing.Image)
        ToolStripButton36.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton36.Name = "ToolStripButton36"
        ToolStripButton36.Size = New System.Drawing.Size(23, 27)
        ToolStripButton36.Text = "Удалить пролёт"
        ToolStripSeparator19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        ToolStripSeparator19.Name = "ToolStripSeparator19"
        ToolStripSeparator19.Size = New System.Drawing.Size(6, 30)
        ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripLabel1.ForeColor = System.Drawing.Color.White
        ToolStripLabel1.Name = "ToolStripLabel1"
        ToolStripLabel1.Size = New System.Drawing.Size(168, 27)
        ToolStripLabel1.Text = "Дополнительные функции:"
        ToolStripButton27.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton27.ForeColor = System.Drawing.Color.Black
        ToolStripButton27.Image = CType(resources.GetObject("ToolStripButton27.Image"), System.Drawing.Image)
        ToolStripButton27.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton27.Name = "ToolStripButton27"
        ToolStripButton27.Size = New System.Drawing.Size(23, 27)
        ToolStripButton27.Text = "Автоматическое добавление нагрузки"
        ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton9.Name = "ToolStripButton9"
        ToolStripButton9.Size = New System.Drawing.Size(23, 27)
        ToolStripButton9.Text = "Расставить результат расчета по трассе"
        GroupBox1.BackColor = System.Drawing.Color.Green
        GroupBox1.Controls.Add(Me.GroupBox2)
        GroupBox1.Controls.Add(Me.GroupBox3)
        GroupBox1.Controls.Add(Me.GroupBox6)
        GroupBox1.Controls.Add(Me.CheckBox3)
        GroupBox1.Controls.Add(Me.GroupBox5)
        GroupBox1.Controls.Add(Me.TextBox10)
        GroupBox1.Controls.Add(Me.Label16)
        GroupBox1.Controls.Add(Me.TextBox11)
        GroupBox1.Controls.Add(Me.Label15)
        GroupBox1.Controls.Add(Me.ComboBox6)
        GroupBox1.Controls.Add(Me.Label14)
        GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        GroupBox1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox1.ForeColor = System.Drawing.Color.White
        GroupBox1.Location = New System.Drawing.Point(3, 3)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New System.Drawing.Size(220, 640)
        GroupBox1.TabIndex = 14
        GroupBox1.TabStop = False
        GroupBox1.Text = "Исходные данные"
        GroupBox2.BackColor = System.Drawing.Color.Green
        GroupBox2.Controls.Add(Me.Button1)
        GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        GroupBox2.ForeColor = System.Drawing.Color.Green
        GroupBox2.Location = New System.Drawing.Point(3, 568)
        GroupBox2.Margin = New System.Windows.Forms.Padding(0)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(214, 69)
        GroupBox2.TabIndex = 52
        GroupBox2.TabStop = False
        Button1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Button1.BackColor = System.Drawing.Color.Yellow
        Button1.Dock = System.Windows.Forms.DockStyle.Top
        Button1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button1.ForeColor = System.Drawing.Color.Black
        Button1.Location = New System.Drawing.Point(3, 22)
        Button1.Margin = New System.Windows.Forms.Padding(0)
        Button1.Name = "Button1"
        Button1.Size = New System.Drawing.Size(208, 35)
        Button1.TabIndex = 46
        Button1.Text = "РАСЧЕТ"
        Button1.UseVisualStyleBackColor = False
        GroupBox3.BackColor = System.Drawing.Color.Green
        GroupBox3.Controls.Add(Me.Button2)
        GroupBox3.ForeColor = System.Drawing.Color.Green
        GroupBox3.Location = New System.Drawing.Point(3, 173)
        GroupBox3.Margin = New System.Windows.Forms.Padding(0)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New System.Drawing.Size(211, 69)
        GroupBox3.TabIndex = 47
        GroupBox3.TabStop = False
        Button2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Button2.BackColor = System.Drawing.Color.Yellow
        Button2.Dock = System.Windows.Forms.DockStyle.Top
        Button2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button2.ForeColor = System.Drawing.Color.Black
        Button2.Location = New System.Drawing.Point(3, 22)
        Button2.Margin = New System.Windows.Forms.Padding(10)
        Button2.Name = "Button2"
        Button2.Size = New System.Drawing.Size(205, 35)
        Button2.TabIndex = 46
        Button2.Text = "ЗАПОЛНИТЬ"
        Button2.UseVisualStyleBackColor = False
        GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        GroupBox6.Controls.Add(Me.Button30)
        GroupBox6.Controls.Add(Me.CheckBox5)
        GroupBox6.Controls.Add(Me.TextBox57)
        GroupBox6.Controls.Add(Me.Label23)
        GroupBox6.Controls.Add(Me.ComboBox5)
        GroupBox6.Controls.Add(Me.Label12)
        GroupBox6.Controls.Add(Me.ComboBox7)
        GroupBox6.Controls.Add(Me.Label11)
        GroupBox6.Controls.Add(Me.TextBox13)
        GroupBox6.Controls.Add(Me.CheckBox1)
        GroupBox6.Controls.Add(Me.TextBox12)
        GroupBox6.Controls.Add(Me.Label10)
        GroupBox6.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox6.ForeColor = System.Drawing.Color.White
        GroupBox6.Location = New System.Drawing.Point(3, 245)
        GroupBox6.Name = "GroupBox6"
        GroupBox6.Size = New System.Drawing.Size(214, 320)
        GroupBox6.TabIndex = 59
        GroupBox6.TabStop = False
        GroupBox6.Text = "Параметры"
        Button30.Dock = System.Windows.Forms.DockStyle.Top
        Button30.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button30.ForeColor = System.Drawing.Color.Black
        Button30.Location = New System.Drawing.Point(3, 287)
        Button30.Name = "Button30"
        Button30.Size = New System.Drawing.Size(208, 30)
        Button30.TabIndex = 68
        Button30.Text = "Таблица kо"
        ToolTip1.SetToolTip(Me.Button30, "Таблица коэффициентов одновременности")
        Button30.UseVisualStyleBackColor = True
        Button30.Visible = False
        CheckBox5.AutoSize = True
        CheckBox5.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox5.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CheckBox5.Location = New System.Drawing.Point(3, 259)
        CheckBox5.Name = "CheckBox5"
        CheckBox5.Padding = New System.Windows.Forms.Padding(5, 5, 0, 2)
        CheckBox5.Size = New System.Drawing.Size(208, 28)
        CheckBox5.TabIndex = 67
        CheckBox5.Text = "Учитывать kо..."
        ToolTip1.SetToolTip(Me.CheckBox5, "Учитывать коэффициент одновременности нагрузок")
        CheckBox5.UseVisualStyleBackColor = True
        TextBox57.BackColor = System.Drawing.Color.White
        TextBox57.Dock = System.Windows.Forms.DockStyle.Top
        TextBox57.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox57.Location = New System.Drawing.Point(3, 234)
        TextBox57.MaximumSize = New System.Drawing.Size(100, 25)
        TextBox57.Name = "TextBox57"
        TextBox57.Size = New System.Drawing.Size(100, 25)
        TextBox57.TabIndex = 66
        TextBox57.Text = "5"
        TextBox57.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label23.AutoSize = True
        Label23.Dock = System.Windows.Forms.DockStyle.Top
        Label23.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label23.Location = New System.Drawing.Point(3, 212)
        Label23.Name = "Label23"
        Label23.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Label23.Size = New System.Drawing.Size(168, 22)
        Label23.TabIndex = 65
        Label23.Text = "Допустимая потеря U, %:"
        ComboBox5.BackColor = System.Drawing.Color.White
        ComboBox5.Dock = System.Windows.Forms.DockStyle.Top
        ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox5.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox5.FormattingEnabled = True
        ComboBox5.Items.AddRange(New Object() {"-5 и ниже", "0", "5", "10", "15", "20", "25", "30", "35", "40", "45", "50"})
        ComboBox5.Location = New System.Drawing.Point(3, 186)
        ComboBox5.Name = "ComboBox5"
        ComboBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox5.Size = New System.Drawing.Size(208, 26)
        ComboBox5.TabIndex = 64
        Label12.AutoSize = True
        Label12.Dock = System.Windows.Forms.DockStyle.Top
        Label12.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label12.Location = New System.Drawing.Point(3, 164)
        Label12.Name = "Label12"
        Label12.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Label12.Size = New System.Drawing.Size(187, 22)
        Label12.TabIndex = 63
        Label12.Text = "Расчетная tокр.среды, гр.С :"
        ComboBox7.BackColor = System.Drawing.Color.White
        ComboBox7.Dock = System.Windows.Forms.DockStyle.Top
        ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox7.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox7.FormattingEnabled = True
        ComboBox7.Items.AddRange(New Object() {"1000-3000", "3000-5000", "более 5000"})
        ComboBox7.Location = New System.Drawing.Point(3, 138)
        ComboBox7.Name = "ComboBox7"
        ComboBox7.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox7.Size = New System.Drawing.Size(208, 26)
        ComboBox7.TabIndex = 62
        Label11.AutoSize = True
        Label11.Dock = System.Windows.Forms.DockStyle.Top
        Label11.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label11.Location = New System.Drawing.Point(3, 116)
        Label11.Name = "Label11"
        Label11.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Label11.Size = New System.Drawing.Size(195, 22)
        Label11.TabIndex = 61
        Label11.Text = "Прод-ть исп-ния Max нагр., ч:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        TextBox13.BackColor = System.Drawing.Color.White
        TextBox13.Dock = System.Windows.Forms.DockStyle.Top
        TextBox13.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox13.Location = New System.Drawing.Point(3, 91)
        TextBox13.MaximumSize = New System.Drawing.Size(100, 25)
        TextBox13.Name = "TextBox13"
        TextBox13.Size = New System.Drawing.Size(100, 25)
        TextBox13.TabIndex = 60
        TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox13.Visible = False
        CheckBox1.AutoSize = True
        CheckBox1.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox1.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CheckBox1.Location = New System.Drawing.Point(3, 68)
        CheckBox1.Name = "CheckBox1"
        CheckBox1.Padding = New System.Windows.Forms.Padding(5, 0, 0, 2)
        CheckBox1.Size = New System.Drawing.Size(208, 23)
        CheckBox1.TabIndex = 59
        CheckBox1.Text = "Установить Cos f"
        CheckBox1.UseVisualStyleBackColor = True
        TextBox12.BackColor = System.Drawing.Color.White
        TextBox12.ContextMenuStrip = Me.ContextMenuStrip4
        TextBox12.Dock = System.Windows.Forms.DockStyle.Top
        TextBox12.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox12.Location = New System.Drawing.Point(3, 43)
        TextBox12.MaximumSize = New System.Drawing.Size(100, 25)
        TextBox12.Name = "TextBox12"
        TextBox12.Size = New System.Drawing.Size(100, 25)
        TextBox12.TabIndex = 50
        TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12})
        ContextMenuStrip4.Name = "ContextMenuStrip1"
        ContextMenuStrip4.ShowImageMargin = False
        ContextMenuStrip4.Size = New System.Drawing.Size(126, 136)
        ToolStripMenuItem7.BackColor = System.Drawing.Color.White
        ToolStripMenuItem7.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        ToolStripMenuItem7.Size = New System.Drawing.Size(125, 22)
        ToolStripMenuItem7.Text = "1. Uном=230В"
        ToolStripMenuItem8.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        ToolStripMenuItem8.Size = New System.Drawing.Size(125, 22)
        ToolStripMenuItem8.Text = "2. Uном=400В"
        ToolStripMenuItem9.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        ToolStripMenuItem9.Size = New System.Drawing.Size(125, 22)
        ToolStripMenuItem9.Text = "3. Uном=6кВ"
        ToolStripMenuItem10.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        ToolStripMenuItem10.Size = New System.Drawing.Size(125, 22)
        ToolStripMenuItem10.Text = "4. Uном=10кВ"
        ToolStripMenuItem11.BackColor = System.Drawing.Color.White
        ToolStripMenuItem11.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        ToolStripMenuItem11.Size = New System.Drawing.Size(125, 22)
        ToolStripMenuItem11.Text = "5. Uном=20кВ"
        ToolStripMenuItem12.BackColor = System.Drawing.Color.White
        ToolStripMenuItem12.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        ToolStripMenuItem12.Size = New System.Drawing.Size(125, 22)
        ToolStripMenuItem12.Text = "6. Uном=35кВ"
        Label10.AutoSize = True
        Label10.Dock = System.Windows.Forms.DockStyle.Top
        Label10.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label10.Location = New System.Drawing.Point(3, 21)
        Label10.Name = "Label10"
        Label10.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Label10.Size = New System.Drawing.Size(189, 22)
        Label10.TabIndex = 49
        Label10.Text = "Номинальное напряжение, В:"
        CheckBox3.AutoSize = True
        CheckBox3.Checked = True
        CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        CheckBox3.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox3.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CheckBox3.Location = New System.Drawing.Point(3, 149)
        CheckBox3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        CheckBox3.Name = "CheckBox3"
        CheckBox3.Padding = New System.Windows.Forms.Padding(5, 5, 0, 2)
        CheckBox3.Size = New System.Drawing.Size(214, 28)
        CheckBox3.TabIndex = 55
        CheckBox3.Text = "Расчет всей трассы"
        CheckBox3.UseVisualStyleBackColor = True
        GroupBox5.Controls.Add(Me.Button3)
        GroupBox5.Controls.Add(Me.ComboBox8)
        GroupBox5.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox5.ForeColor = System.Drawing.Color.White
        GroupBox5.Location = New System.Drawing.Point(119, 67)
        GroupBox5.Name = "GroupBox5"
        GroupBox5.Size = New System.Drawing.Size(83, 83)
        GroupBox5.TabIndex = 17
        GroupBox5.TabStop = False
        GroupBox5.Text = "Цепь"
        GroupBox5.Visible = False
        Button3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Button3.BackColor = System.Drawing.Color.Green
        Button3.Dock = System.Windows.Forms.DockStyle.Top
        Button3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button3.ForeColor = System.Drawing.Color.Black
        Button3.Location = New System.Drawing.Point(3, 47)
        Button3.Margin = New System.Windows.Forms.Padding(10)
        Button3.Name = "Button3"
        Button3.Size = New System.Drawing.Size(77, 35)
        Button3.TabIndex = 60
        Button3.Text = "Показать"
        Button3.UseVisualStyleBackColor = False
        ComboBox8.BackColor = System.Drawing.Color.White
        ComboBox8.Dock = System.Windows.Forms.DockStyle.Top
        ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox8.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox8.FormattingEnabled = True
        ComboBox8.Location = New System.Drawing.Point(3, 21)
        ComboBox8.Name = "ComboBox8"
        ComboBox8.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox8.Size = New System.Drawing.Size(77, 26)
        ComboBox8.TabIndex = 59
        TextBox10.BackColor = System.Drawing.Color.Green
        TextBox10.Dock = System.Windows.Forms.DockStyle.Top
        TextBox10.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox10.Location = New System.Drawing.Point(3, 124)
        TextBox10.MaximumSize = New System.Drawing.Size(100, 25)
        TextBox10.Name = "TextBox10"
        TextBox10.Size = New System.Drawing.Size(100, 25)
        TextBox10.TabIndex = 44
        TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label16.AutoSize = True
        Label16.Dock = System.Windows.Forms.DockStyle.Top
        Label16.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label16.Location = New System.Drawing.Point(3, 107)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(99, 17)
        Label16.TabIndex = 43
        Label16.Text = "До опоры №:"
        TextBox11.BackColor = System.Drawing.Color.Green
        TextBox11.Dock = System.Windows.Forms.DockStyle.Top
        TextBox11.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox11.Location = New System.Drawing.Point(3, 82)
        TextBox11.MaximumSize = New System.Drawing.Size(100, 25)
        TextBox11.Name = "TextBox11"
        TextBox11.Size = New System.Drawing.Size(100, 25)
        TextBox11.TabIndex = 42
        TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label15.AutoSize = True
        Label15.Dock = System.Windows.Forms.DockStyle.Top
        Label15.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label15.Location = New System.Drawing.Point(3, 65)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(101, 17)
        Label15.TabIndex = 41
        Label15.Text = "От опоры №:"
        ComboBox6.BackColor = System.Drawing.Color.White
        ComboBox6.Dock = System.Windows.Forms.DockStyle.Top
        ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox6.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox6.FormattingEnabled = True
        ComboBox6.Location = New System.Drawing.Point(3, 39)
        ComboBox6.Name = "ComboBox6"
        ComboBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox6.Size = New System.Drawing.Size(214, 26)
        ComboBox6.Sorted = True
        ComboBox6.TabIndex = 25
        Label14.AutoSize = True
        Label14.Dock = System.Windows.Forms.DockStyle.Top
        Label14.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label14.Location = New System.Drawing.Point(3, 22)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(91, 17)
        Label14.TabIndex = 24
        Label14.Text = "Имя линии:"
        TabPage23.BackColor = System.Drawing.Color.Green
        TabPage23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage23.Controls.Add(Me.GroupBox25)
        TabPage23.Controls.Add(Me.GroupBox24)
        TabPage23.Controls.Add(Me.GroupBox23)
        TabPage23.Controls.Add(Me.GroupBox22)
        TabPage23.Controls.Add(Me.GroupBox21)
        TabPage23.Controls.Add(Me.Label209)
        TabPage23.Controls.Add(Me.TextBox60)
        TabPage23.Controls.Add(Me.Label208)
        TabPage23.ForeColor = System.Drawing.Color.Black
        TabPage23.Location = New System.Drawing.Point(4, 28)
        TabPage23.Name = "TabPage23"
        TabPage23.Padding = New System.Windows.Forms.Padding(3)
        TabPage23.Size = New System.Drawing.Size(1476, 650)
        TabPage23.TabIndex = 5
        TabPage23.Text = "Расчет заземления"
        GroupBox25.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupBox25.Controls.Add(Me.PictureBox63)
        GroupBox25.Controls.Add(Me.Label250)
        GroupBox25.Controls.Add(Me.Label249)
        GroupBox25.Controls.Add(Me.Label248)
        GroupBox25.Controls.Add(Me.PictureBox70)
        GroupBox25.Controls.Add(Me.Label247)
        GroupBox25.Controls.Add(Me.PictureBox69)
        GroupBox25.Controls.Add(Me.Label246)
        GroupBox25.Controls.Add(Me.Label245)
        GroupBox25.Controls.Add(Me.Label244)
        GroupBox25.Controls.Add(Me.Label243)
        GroupBox25.Controls.Add(Me.Label242)
        GroupBox25.Controls.Add(Me.Label241)
        GroupBox25.Controls.Add(Me.Label240)
        GroupBox25.Controls.Add(Me.Label239)
        GroupBox25.Controls.Add(Me.PictureBox67)
        GroupBox25.Controls.Add(Me.Label238)
        GroupBox25.Controls.Add(Me.Label237)
        GroupBox25.Controls.Add(Me.Label236)
        GroupBox25.Controls.Add(Me.PictureBox66)
        GroupBox25.Controls.Add(Me.PictureBox65)
        GroupBox25.Controls.Add(Me.Label235)
        GroupBox25.Controls.Add(Me.ToolStrip11)
        GroupBox25.Controls.Add(Me.Label232)
        GroupBox25.Controls.Add(Me.PictureBox64)
        GroupBox25.Controls.Add(Me.Label229)
        GroupBox25.Controls.Add(Me.PictureBox71)
        GroupBox25.Controls.Add(Me.PictureBox68)
        GroupBox25.ForeColor = System.Drawing.Color.White
        GroupBox25.Location = New System.Drawing.Point(614, 6)
        GroupBox25.Name = "GroupBox25"
        GroupBox25.Size = New System.Drawing.Size(852, 634)
        GroupBox25.TabIndex = 16
        GroupBox25.TabStop = False
        GroupBox25.Text = "РАСЧЕТ:"
        PictureBox63.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox63.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox63.Image = CType(resources.GetObject("PictureBox63.Image"), System.Drawing.Image)
        PictureBox63.Location = New System.Drawing.Point(742, 20)
        PictureBox63.Name = "PictureBox63"
        PictureBox63.Size = New System.Drawing.Size(100, 100)
        PictureBox63.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox63.TabIndex = 0
        PictureBox63.TabStop = False
        PictureBox63.Visible = False
        Label250.AutoSize = True
        Label250.Font = New System.Drawing.Font("Times New Roman", 15.75!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label250.ForeColor = System.Drawing.Color.Yellow
        Label250.Location = New System.Drawing.Point(277, 459)
        Label250.Name = "Label250"
        Label250.Size = New System.Drawing.Size(541, 24)
        Label250.TabIndex = 55
        Label250.Text = "Необходимо увеличить расстояние между электродами!"
        Label250.Visible = False
        Label249.AutoSize = True
        Label249.ForeColor = System.Drawing.Color.White
        Label249.Location = New System.Drawing.Point(145, 523)
        Label249.Name = "Label249"
        Label249.Size = New System.Drawing.Size(84, 19)
        Label249.TabIndex = 69
        Label249.Text = ": где, nв = 1"
        Label249.Visible = False
        Label248.AutoSize = True
        Label248.Font = New System.Drawing.Font("Times New Roman", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label248.ForeColor = System.Drawing.Color.White
        Label248.Location = New System.Drawing.Point(136, 489)
        Label248.Name = "Label248"
        Label248.Size = New System.Drawing.Size(21, 24)
        Label248.TabIndex = 68
        Label248.Text = "1"
        Label248.Visible = False
        PictureBox70.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox70.Image = CType(resources.GetObject("PictureBox70.Image"), System.Drawing.Image)
        PictureBox70.Location = New System.Drawing.Point(5, 475)
        PictureBox70.Name = "PictureBox70"
        PictureBox70.Size = New System.Drawing.Size(125, 60)
        PictureBox70.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox70.TabIndex = 67
        PictureBox70.TabStop = False
        Label247.AutoSize = True
        Label247.Font = New System.Drawing.Font("Times New Roman", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label247.ForeColor = System.Drawing.Color.White
        Label247.Location = New System.Drawing.Point(136, 430)
        Label247.Name = "Label247"
        Label247.Size = New System.Drawing.Size(55, 24)
        Label247.TabIndex = 66
        Label247.Text = "1 Ом"
        Label247.Visible = False
        PictureBox69.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox69.Image = CType(resources.GetObject("PictureBox69.Image"), System.Drawing.Image)
        PictureBox69.Location = New System.Drawing.Point(5, 415)
        PictureBox69.Name = "PictureBox69"
        PictureBox69.Size = New System.Drawing.Size(125, 55)
        PictureBox69.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox69.TabIndex = 65
        PictureBox69.TabStop = False
        Label246.AutoSize = True
        Label246.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label246.ForeColor = System.Drawing.Color.White
        Label246.Location = New System.Drawing.Point(5, 392)
        Label246.Name = "Label246"
        Label246.Size = New System.Drawing.Size(673, 19)
        Label246.TabIndex = 64
        Label246.Text = "Сопротивление и количество вертикальных заземлителей с учетом горизонтальной поло" &
    "сы:"
        Label245.AutoSize = True
        Label245.ForeColor = System.Drawing.Color.White
        Label245.Location = New System.Drawing.Point(387, 375)
        Label245.Name = "Label245"
        Label245.Size = New System.Drawing.Size(47, 19)
        Label245.TabIndex = 63
        Label245.Text = "nг = 1"
        Label245.Visible = False
        Label244.AutoSize = True
        Label244.ForeColor = System.Drawing.Color.White
        Label244.Location = New System.Drawing.Point(384, 330)
        Label244.Name = "Label244"
        Label244.Size = New System.Drawing.Size(318, 19)
        Label244.TabIndex = 62
        Label244.Text = ": где, Lг - длина горизонтального заземлителя"
        Label243.AutoSize = True
        Label243.ForeColor = System.Drawing.Color.White
        Label243.Location = New System.Drawing.Point(387, 353)
        Label243.Name = "Label243"
        Label243.Size = New System.Drawing.Size(440, 19)
        Label243.TabIndex = 61
        Label243.Text = "nг - коэффициент использования горизонтальных заземлителей"
        Label242.AutoSize = True
        Label242.Font = New System.Drawing.Font("Times New Roman", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label242.ForeColor = System.Drawing.Color.White
        Label242.Location = New System.Drawing.Point(266, 343)
        Label242.Name = "Label242"
        Label242.Size = New System.Drawing.Size(55, 24)
        Label242.TabIndex = 60
        Label242.Text = "1 Ом"
        Label242.Visible = False
        Label241.AutoSize = True
        Label241.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label241.ForeColor = System.Drawing.Color.White
        Label241.Location = New System.Drawing.Point(5, 305)
        Label241.Name = "Label241"
        Label241.Size = New System.Drawing.Size(344, 19)
        Label241.TabIndex = 58
        Label241.Text = "Сопротивление горизонтального заземлителя:"
        Label240.AutoSize = True
        Label240.ForeColor = System.Drawing.Color.White
        Label240.Location = New System.Drawing.Point(226, 240)
        Label240.Name = "Label240"
        Label240.Size = New System.Drawing.Size(462, 19)
        Label240.TabIndex = 57
        Label240.Text = ": где, nв - коэффициент использования вертикальных заземлителей"
        Label239.AutoSize = True
        Label239.Font = New System.Drawing.Font("Times New Roman", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label239.ForeColor = System.Drawing.Color.White
        Label239.Location = New System.Drawing.Point(145, 252)
        Label239.Name = "Label239"
        Label239.Size = New System.Drawing.Size(21, 24)
        Label239.TabIndex = 56
        Label239.Text = "1"
        Label239.Visible = False
        PictureBox67.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox67.Image = CType(resources.GetObject("PictureBox67.Image"), System.Drawing.Image)
        PictureBox67.Location = New System.Drawing.Point(5, 240)
        PictureBox67.Name = "PictureBox67"
        PictureBox67.Size = New System.Drawing.Size(134, 55)
        PictureBox67.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox67.TabIndex = 55
        PictureBox67.TabStop = False
        Label238.AutoSize = True
        Label238.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label238.ForeColor = System.Drawing.Color.White
        Label238.Location = New System.Drawing.Point(5, 215)
        Label238.Name = "Label238"
        Label238.Size = New System.Drawing.Size(432, 19)
        Label238.TabIndex = 54
        Label238.Text = "Предварительное количество вертикальных заземлителей:"
        Label237.AutoSize = True
        Label237.ForeColor = System.Drawing.Color.White
        Label237.Location = New System.Drawing.Point(5, 190)
        Label237.Name = "Label237"
        Label237.Size = New System.Drawing.Size(475, 19)
        Label237.TabIndex = 53
        Label237.Text = ": где, tc - расстояние от поверхности земли до середины заземлителя"
        Label236.AutoSize = True
        Label236.Font = New System.Drawing.Font("Times New Roman", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label236.ForeColor = System.Drawing.Color.White
        Label236.Location = New System.Drawing.Point(441, 144)
        Label236.Name = "Label236"
        Label236.Size = New System.Drawing.Size(55, 24)
        Label236.TabIndex = 52
        Label236.Text = "1 Ом"
        Label236.Visible = False
        PictureBox66.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox66.Image = CType(resources.GetObject("PictureBox66.Image"), System.Drawing.Image)
        PictureBox66.Location = New System.Drawing.Point(5, 130)
        PictureBox66.Name = "PictureBox66"
        PictureBox66.Size = New System.Drawing.Size(430, 55)
        PictureBox66.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox66.TabIndex = 51
        PictureBox66.TabStop = False
        PictureBox65.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox65.Image = CType(resources.GetObject("PictureBox65.Image"), System.Drawing.Image)
        PictureBox65.Location = New System.Drawing.Point(5, 130)
        PictureBox65.Name = "PictureBox65"
        PictureBox65.Size = New System.Drawing.Size(430, 55)
        PictureBox65.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox65.TabIndex = 50
        PictureBox65.TabStop = False
        PictureBox65.Visible = False
        Label235.AutoSize = True
        Label235.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label235.ForeColor = System.Drawing.Color.White
        Label235.Location = New System.Drawing.Point(5, 105)
        Label235.Name = "Label235"
        Label235.Size = New System.Drawing.Size(380, 19)
        Label235.TabIndex = 49
        Label235.Text = "Сопротивление одного вертикального заземлителя:"
        ToolStrip11.AutoSize = False
        ToolStrip11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        ToolStrip11.Dock = System.Windows.Forms.DockStyle.Bottom
        ToolStrip11.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip11.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton41, Me.ToolStripSeparator24, Me.ToolStripButton42, Me.ToolStripSeparator25, Me.ToolStripButton43})
        ToolStrip11.Location = New System.Drawing.Point(3, 601)
        ToolStrip11.Name = "ToolStrip11"
        ToolStrip11.Size = New System.Drawing.Size(846, 30)
        ToolStrip11.TabIndex = 48
        ToolStrip11.Text = "ToolStrip11"
        ToolStripButton41.BackColor = System.Drawing.Color.Yellow
        ToolStripButton41.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        ToolStripButton41.ForeColor = System.Drawing.Color.Black
        ToolStripButton41.Image = CType(resources.GetObject("ToolStripButton41.Image"), System.Drawing.Image)
        ToolStripButton41.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton41.Name = "ToolStripButton41"
        ToolStripButton41.Size = New System.Drawing.Size(55, 27)
        ToolStripButton41.Text = "РАСЧЕТ"
        ToolStripSeparator24.Margin = New System.Windows.Forms.Padding(5, 0, 7, 0)
        ToolStripSeparator24.Name = "ToolStripSeparator24"
        ToolStripSeparator24.Size = New System.Drawing.Size(6, 30)
        ToolStripButton42.BackColor = System.Drawing.Color.Yellow
        ToolStripButton42.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        ToolStripButton42.ForeColor = System.Drawing.Color.Black
        ToolStripButton42.Image = CType(resources.GetObject("ToolStripButton42.Image"), System.Drawing.Image)
        ToolStripButton42.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton42.Name = "ToolStripButton42"
        ToolStripButton42.Size = New System.Drawing.Size(97, 27)
        ToolStripButton42.Text = "СОХРАНИТЬ"
        ToolStripButton42.ToolTipText = "СОХРАНИТЬ расчет"
        ToolStripSeparator25.Margin = New System.Windows.Forms.Padding(5, 0, 7, 0)
        ToolStripSeparator25.Name = "ToolStripSeparator25"
        ToolStripSeparator25.Size = New System.Drawing.Size(6, 30)
        ToolStripButton43.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        ToolStripButton43.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        ToolStripButton43.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton43.ForeColor = System.Drawing.Color.Black
        ToolStripButton43.Image = CType(resources.GetObject("ToolStripButton43.Image"), System.Drawing.Image)
        ToolStripButton43.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton43.Name = "ToolStripButton43"
        ToolStripButton43.Size = New System.Drawing.Size(23, 27)
        ToolStripButton43.Text = "Показать картинку"
        Label232.AutoSize = True
        Label232.Font = New System.Drawing.Font("Times New Roman", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label232.ForeColor = System.Drawing.Color.White
        Label232.Location = New System.Drawing.Point(306, 58)
        Label232.Name = "Label232"
        Label232.Size = New System.Drawing.Size(80, 24)
        Label232.TabIndex = 4
        Label232.Text = "1 Ом*м"
        Label232.Visible = False
        PictureBox64.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox64.Image = CType(resources.GetObject("PictureBox64.Image"), System.Drawing.Image)
        PictureBox64.Location = New System.Drawing.Point(5, 44)
        PictureBox64.Name = "PictureBox64"
        PictureBox64.Size = New System.Drawing.Size(295, 55)
        PictureBox64.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox64.TabIndex = 3
        PictureBox64.TabStop = False
        Label229.AutoSize = True
        Label229.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label229.ForeColor = System.Drawing.Color.White
        Label229.Location = New System.Drawing.Point(5, 20)
        Label229.Name = "Label229"
        Label229.Size = New System.Drawing.Size(437, 19)
        Label229.TabIndex = 2
        Label229.Text = "Удельный расчётный коэффициент сопротивления грунта:"
        PictureBox71.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox71.Image = CType(resources.GetObject("PictureBox71.Image"), System.Drawing.Image)
        PictureBox71.Location = New System.Drawing.Point(5, 330)
        PictureBox71.Name = "PictureBox71"
        PictureBox71.Size = New System.Drawing.Size(255, 55)
        PictureBox71.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox71.TabIndex = 71
        PictureBox71.TabStop = False
        PictureBox68.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox68.Image = CType(resources.GetObject("PictureBox68.Image"), System.Drawing.Image)
        PictureBox68.Location = New System.Drawing.Point(5, 330)
        PictureBox68.Name = "PictureBox68"
        PictureBox68.Size = New System.Drawing.Size(255, 55)
        PictureBox68.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox68.TabIndex = 59
        PictureBox68.TabStop = False
        GroupBox24.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        GroupBox24.Controls.Add(Me.Label227)
        GroupBox24.Controls.Add(Me.TextBox69)
        GroupBox24.Controls.Add(Me.Label228)
        GroupBox24.Controls.Add(Me.Label230)
        GroupBox24.Controls.Add(Me.ComboBox36)
        GroupBox24.Controls.Add(Me.TextBox71)
        GroupBox24.Controls.Add(Me.Label231)
        GroupBox24.Controls.Add(Me.Label221)
        GroupBox24.ForeColor = System.Drawing.Color.White
        GroupBox24.Location = New System.Drawing.Point(6, 478)
        GroupBox24.Name = "GroupBox24"
        GroupBox24.Size = New System.Drawing.Size(602, 162)
        GroupBox24.TabIndex = 15
        GroupBox24.TabStop = False
        GroupBox24.Text = "Геометрия заземлителей:"
        Label227.AutoSize = True
        Label227.ForeColor = System.Drawing.Color.White
        Label227.Location = New System.Drawing.Point(315, 80)
        Label227.Name = "Label227"
        Label227.Size = New System.Drawing.Size(19, 19)
        Label227.TabIndex = 17
        Label227.Text = "м"
        TextBox69.BackColor = System.Drawing.Color.White
        TextBox69.ForeColor = System.Drawing.Color.Black
        TextBox69.Location = New System.Drawing.Point(229, 77)
        TextBox69.Name = "TextBox69"
        TextBox69.Size = New System.Drawing.Size(80, 26)
        TextBox69.TabIndex = 16
        TextBox69.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label228.AutoSize = True
        Label228.ForeColor = System.Drawing.Color.White
        Label228.Location = New System.Drawing.Point(5, 80)
        Label228.Name = "Label228"
        Label228.Size = New System.Drawing.Size(223, 19)
        Label228.TabIndex = 15
        Label228.Text = "Ширина контура заземления, B:"
        Label230.AutoSize = True
        Label230.ForeColor = System.Drawing.Color.White
        Label230.Location = New System.Drawing.Point(315, 50)
        Label230.Name = "Label230"
        Label230.Size = New System.Drawing.Size(19, 19)
        Label230.TabIndex = 10
        Label230.Text = "м"
        ComboBox36.BackColor = System.Drawing.Color.White
        ComboBox36.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox36.ForeColor = System.Drawing.Color.Black
        ComboBox36.FormattingEnabled = True
        ComboBox36.Items.AddRange(New Object() {"По контуру", "В ряд"})
        ComboBox36.Location = New System.Drawing.Point(313, 17)
        ComboBox36.Name = "ComboBox36"
        ComboBox36.Size = New System.Drawing.Size(280, 27)
        ComboBox36.TabIndex = 14
        TextBox71.BackColor = System.Drawing.Color.White
        TextBox71.ForeColor = System.Drawing.Color.Black
        TextBox71.Location = New System.Drawing.Point(229, 47)
        TextBox71.Name = "TextBox71"
        TextBox71.Size = New System.Drawing.Size(80, 26)
        TextBox71.TabIndex = 9
        TextBox71.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Label231.AutoSize = True
        Label231.ForeColor = System.Drawing.Color.White
        Label231.Location = New System.Drawing.Point(5, 50)
        Label231.Name = "Label231"
        Label231.Size = New System.Drawing.Size(211, 19)
        Label231.TabIndex = 8
        Label231.Text = "Длина контура заземления, A:"
        Label221.AutoSize = True
        Label221.ForeColor = System.Drawing.Color.White
        Label221.Location = New System.Drawing.Point(5, 20)
        Label221.Name = "Label221"
        Label221.Size = New System.Drawing.Size(302, 19)
        Label221.TabIndex = 13
        Label221.Text = "Расположение вертикальных заземлителей"
        GroupBox23.Controls.Add(Me.ComboBox350)
        GroupBox23.Controls.Add(Me.Label222)
        GroupBox23.Controls.Add(Me.TextBox68)
    End Sub

End Class
