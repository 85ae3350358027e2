Partial Class Исполнительная
    Inherits System.Windows.Forms.Form


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Исполнительная))
        Me.RichTextBoxV27.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV27.Name = "RichTextBoxV27"
        Me.RichTextBoxV27.ReadOnly = True
        Me.RichTextBoxV27.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV27.TabIndex = 99
        Me.RichTextBoxV27.Text = ""
        Me.RichTextBoxV27.WordWrap = False
        '
        'TabPage35
        '
        Me.TabPage35.BackColor = System.Drawing.Color.White
        Me.TabPage35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage35.Controls.Add(Me.RichTextBoxV28)
        Me.TabPage35.Location = New System.Drawing.Point(4, 28)
        Me.TabPage35.Name = "TabPage35"
        Me.TabPage35.Size = New System.Drawing.Size(603, 163)
        Me.TabPage35.TabIndex = 29
        Me.TabPage35.Text = "Протокол №5"
        '
        'RichTextBoxV28
        '
        Me.RichTextBoxV28.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV28.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV28.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV28.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV28.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV28.Name = "RichTextBoxV28"
        Me.RichTextBoxV28.ReadOnly = True
        Me.RichTextBoxV28.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV28.TabIndex = 100
        Me.RichTextBoxV28.Text = ""
        Me.RichTextBoxV28.WordWrap = False
        '
        'TabPage36
        '
        Me.TabPage36.BackColor = System.Drawing.Color.White
        Me.TabPage36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage36.Controls.Add(Me.RichTextBoxV29)
        Me.TabPage36.Location = New System.Drawing.Point(4, 28)
        Me.TabPage36.Name = "TabPage36"
        Me.TabPage36.Size = New System.Drawing.Size(603, 163)
        Me.TabPage36.TabIndex = 30
        Me.TabPage36.Text = "Протокол №6"
        '
        'RichTextBoxV29
        '
        Me.RichTextBoxV29.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV29.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV29.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV29.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV29.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV29.Name = "RichTextBoxV29"
        Me.RichTextBoxV29.ReadOnly = True
        Me.RichTextBoxV29.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV29.TabIndex = 101
        Me.RichTextBoxV29.Text = ""
        Me.RichTextBoxV29.WordWrap = False
        '
        'TabPage37
        '
        Me.TabPage37.BackColor = System.Drawing.Color.White
        Me.TabPage37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage37.Controls.Add(Me.RichTextBoxV30)
        Me.TabPage37.Location = New System.Drawing.Point(4, 28)
        Me.TabPage37.Name = "TabPage37"
        Me.TabPage37.Size = New System.Drawing.Size(603, 163)
        Me.TabPage37.TabIndex = 31
        Me.TabPage37.Text = "Протокол №7"
        '
        'RichTextBoxV30
        '
        Me.RichTextBoxV30.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV30.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV30.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV30.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV30.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV30.Name = "RichTextBoxV30"
        Me.RichTextBoxV30.ReadOnly = True
        Me.RichTextBoxV30.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV30.TabIndex = 102
        Me.RichTextBoxV30.Text = ""
        Me.RichTextBoxV30.WordWrap = False
        '
        'TabPage38
        '
        Me.TabPage38.BackColor = System.Drawing.Color.White
        Me.TabPage38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage38.Controls.Add(Me.RichTextBoxV31)
        Me.TabPage38.Location = New System.Drawing.Point(4, 28)
        Me.TabPage38.Name = "TabPage38"
        Me.TabPage38.Size = New System.Drawing.Size(603, 163)
        Me.TabPage38.TabIndex = 32
        Me.TabPage38.Text = "Протокол №8"
        '
        'RichTextBoxV31
        '
        Me.RichTextBoxV31.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV31.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV31.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV31.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV31.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV31.Name = "RichTextBoxV31"
        Me.RichTextBoxV31.ReadOnly = True
        Me.RichTextBoxV31.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV31.TabIndex = 103
        Me.RichTextBoxV31.Text = ""
        Me.RichTextBoxV31.WordWrap = False
        '
        'TabPage39
        '
        Me.TabPage39.BackColor = System.Drawing.Color.White
        Me.TabPage39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage39.Controls.Add(Me.RichTextBoxV32)
        Me.TabPage39.Location = New System.Drawing.Point(4, 28)
        Me.TabPage39.Name = "TabPage39"
        Me.TabPage39.Size = New System.Drawing.Size(603, 163)
        Me.TabPage39.TabIndex = 33
        Me.TabPage39.Text = "Заключение"
        '
        'RichTextBoxV32
        '
        Me.RichTextBoxV32.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV32.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV32.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV32.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV32.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV32.Name = "RichTextBoxV32"
        Me.RichTextBoxV32.ReadOnly = True
        Me.RichTextBoxV32.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV32.TabIndex = 104
        Me.RichTextBoxV32.Text = ""
        Me.RichTextBoxV32.WordWrap = False
        '
        'ToolStrip6
        '
        Me.ToolStrip6.BackColor = System.Drawing.Color.FromArgb(0, SWP_SHOWWINDOW, 0)
        Me.ToolStrip6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip6.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton10, Me.ToolStripButton7, Me.ToolStripSeparator2, Me.ToolStripButton8, Me.ToolStripLabel3, Me.ToolStripButton6})
        Me.ToolStrip6.Location = New System.Drawing.Point(0, 199)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(923, 25)
        Me.ToolStrip6.TabIndex = 17
        Me.ToolStrip6.Text = "ToolStrip4"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton10.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(158, 22)
        Me.ToolStripButton10.Text = "ОБНОВИТЬ ДОКУМЕНТ"
        Me.ToolStripButton10.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.ToolStripButton10.ToolTipText = "Заполнить основную таблицу!"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton7.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(100, 22)
        Me.ToolStripButton7.Text = "ЗАПОЛНИТЬ"
        Me.ToolStripButton7.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.ToolStripButton7.ToolTipText = "Заполнить основную таблицу!"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton8.Text = "Свернуть/Развернуть список линий!"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel3.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(106, 22)
        Me.ToolStripLabel3.Text = "Файл трассы КВЛ:"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Text = "Обновить файл!"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(923, 224)
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.WaitOnLoad = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(923, 224)
        Me.PictureBox2.TabIndex = 20
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        Me.PictureBox2.WaitOnLoad = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(0, SWP_SHOWWINDOW, 0)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripButton9, Me.ToolStripButton1, Me.ToolStripButton22, Me.ToolStripButton20, Me.ToolStripSplitButton3, Me.ToolStripSeparator1, Me.ToolStripProgressBar1, Me.ToolStripSplitButton5})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(927, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip4"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(72, 22)
        Me.ToolStripLabel1.Text = "Интерфейс:"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton9.Text = "Скрыть / Показать редакторы"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "Расположение окна внизу экрана!"
        '
        'ToolStripButton22
        '
        Me.ToolStripButton22.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton22.Image = CType(resources.GetObject("ToolStripButton22.Image"), System.Drawing.Image)
        Me.ToolStripButton22.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton22.Name = "ToolStripButton22"
        Me.ToolStripButton22.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton22.Text = "Передний фон"
        '
        'ToolStripButton20
        '
        Me.ToolStripButton20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton20.Image = CType(resources.GetObject("ToolStripButton20.Image"), System.Drawing.Image)
        Me.ToolStripButton20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStripButton20.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton20.Text = "Задний фон"
        '
        'ToolStripSplitButton3
        '
        Me.ToolStripSplitButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem32, Me.ToolStripMenuItem33})
        Me.ToolStripSplitButton3.Image = CType(resources.GetObject("ToolStripSplitButton3.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton3.Name = "ToolStripSplitButton3"
        Me.ToolStripSplitButton3.Size = New System.Drawing.Size(32, 22)
        Me.ToolStripSplitButton3.Text = "ToolStripSplitButton3"
        Me.ToolStripSplitButton3.ToolTipText = "Открыть шаблоны"
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.BackColor = System.Drawing.Color.FromArgb(0, SWP_SHOWWINDOW, 0)
        Me.ToolStripMenuItem32.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem32.Image = CType(resources.GetObject("ToolStripMenuItem32.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(225, 22)
        Me.ToolStripMenuItem32.Text = "1. Открыть папку шаблоны"
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem33.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem33.Image = CType(resources.GetObject("ToolStripMenuItem33.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(225, 22)
        Me.ToolStripMenuItem33.Text = "2. Открыть папку подписи"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripSplitButton5
        '
        Me.ToolStripSplitButton5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox1, Me.ToolStripComboBox2, Me.ToolStripComboBox3, Me.ToolStripMenuItem19})
        Me.ToolStripSplitButton5.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripSplitButton5.ForeColor = System.Drawing.Color.White
        Me.ToolStripSplitButton5.Image = CType(resources.GetObject("ToolStripSplitButton5.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton5.Name = "ToolStripSplitButton5"
        Me.ToolStripSplitButton5.Size = New System.Drawing.Size(151, 22)
        Me.ToolStripSplitButton5.Text = "ОБНОВИТЬ ПРОЕКТ"
        Me.ToolStripSplitButton5.ToolTipText = "Обновить документы проекта"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.BackColor = System.Drawing.Color.White
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"С основными параметрами", "БЕЗ основных параметров"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(200, 23)
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.BackColor = System.Drawing.Color.White
        Me.ToolStripComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox2.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripComboBox2.Items.AddRange(New Object() {"С ""шапкой""", "БЕЗ ""шапки"""})
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(200, 23)
        '
        'ToolStripComboBox3
        '
        Me.ToolStripComboBox3.BackColor = System.Drawing.Color.White
        Me.ToolStripComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox3.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox3.ForeColor = System.Drawing.Color.Black
        Me.ToolStripComboBox3.Items.AddRange(New Object() {"С подписями", "БЕЗ подписей"})
        Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
        Me.ToolStripComboBox3.Size = New System.Drawing.Size(200, 23)
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.BackColor = System.Drawing.Color.FromArgb(0, SWP_SHOWWINDOW, 0)
        Me.ToolStripMenuItem19.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem19.Text = "ОБНОВИТЬ ДОКУМЕНТЫ"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'ПроектTableAdapter1
        '
        Me.ПроектTableAdapter1.ClearBeforeFill = True
        '
        'Database1DataSet1
        '
        Me.Database1DataSet1.DataSetName = "Database1DataSet1"
        Me.Database1DataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ПроектBindingSource
        '
        Me.ПроектBindingSource.DataMember = "Проект"
        Me.ПроектBindingSource.DataSource = Me.Database1DataSet1
        '
        'ПроводаZalnonixBindingSource
        '
        Me.ПроводаZalnonixBindingSource.DataMember = "Провода Zalnonix"
        Me.ПроводаZalnonixBindingSource.DataSource = Me.Database1DataSet1
        '
        'Провода_ZalnonixTableAdapter
        '
        Me.Провода_ZalnonixTableAdapter.ClearBeforeFill = True
        '
        'ПроводаZalnonixBindingSource1
        '
        Me.ПроводаZalnonixBindingSource1.DataMember = "Провода Zalnonix"
        Me.ПроводаZalnonixBindingSource1.DataSource = Me.Database1DataSet1
        '
        'ОпораBindingSource
        '
        Me.ОпораBindingSource.DataMember = "Опора"
        Me.ОпораBindingSource.DataSource = Me.Database1DataSet1
        '
        'ОпораTableAdapter
        '
        Me.ОпораTableAdapter.ClearBeforeFill = True
        '
        'СтойкаЖбBindingSource
        '
        Me.СтойкаЖбBindingSource.DataMember = "Стойка ж/б"
        Me.СтойкаЖбBindingSource.DataSource = Me.Database1DataSet1
        '
        'Стойка_ж_бTableAdapter
        '
        Me.Стойка_ж_бTableAdapter.ClearBeforeFill = True
        '
        'КаталогBindingSource
        '
        Me.КаталогBindingSource.DataMember = "Каталог"
        Me.КаталогBindingSource.DataSource = Me.Database1DataSet1
        '
        'КаталогTableAdapter
        '
        Me.КаталогTableAdapter.ClearBeforeFill = True
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(200, 22)
        '
        'Исполнительная
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGreen
        Me.ClientSize = New System.Drawing.Size(1384, 462)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(500, 400)
        Me.Name = "Исполнительная"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Исполнительная документация"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip5.ResumeLayout(False)
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage15.ResumeLayout(False)
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        CType(Me.DataGridView50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.DataGridView201, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        CType(Me.DataGridViewV1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.DataGridViewV2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        CType(Me.DataGridViewV3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.DataGridViewV4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        CType(Me.DataGridViewV6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        CType(Me.DataGridViewV7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage17.ResumeLayout(False)
        Me.TabPage18.ResumeLayout(False)
        Me.TabPage19.ResumeLayout(False)
        Me.TabPage20.ResumeLayout(False)
        Me.TabPage21.ResumeLayout(False)
        Me.TabPage22.ResumeLayout(False)
        Me.TabPage23.ResumeLayout(False)
        Me.TabPage24.ResumeLayout(False)
        Me.TabPage25.ResumeLayout(False)
        Me.TabPage26.ResumeLayout(False)
        Me.TabPage27.ResumeLayout(False)
        Me.TabPage28.ResumeLayout(False)
        Me.TabPage29.ResumeLayout(False)
        Me.TabPage30.ResumeLayout(False)
        CType(Me.DataGridViewV23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage31.ResumeLayout(False)
        Me.TabPage32.ResumeLayout(False)
        Me.TabPage33.ResumeLayout(False)
        Me.TabPage34.ResumeLayout(False)
        Me.TabPage35.ResumeLayout(False)
        Me.TabPage36.ResumeLayout(False)
        Me.TabPage37.ResumeLayout(False)
        Me.TabPage38.ResumeLayout(False)
        Me.TabPage39.ResumeLayout(False)
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.Database1DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ПроектBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ПроводаZalnonixBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ПроводаZalnonixBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ОпораBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.СтойкаЖбBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.КаталогBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
