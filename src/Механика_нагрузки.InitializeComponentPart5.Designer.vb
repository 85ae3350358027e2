Partial Class Механика_нагрузки
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Механика_нагрузки))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'TableLayoutPanel52
        '
        Me.TableLayoutPanel52.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel52.ColumnCount = 4
        Me.TableLayoutPanel52.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.0!))
        Me.TableLayoutPanel52.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 72.0!))
        Me.TableLayoutPanel52.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel52.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.0!))
        Me.TableLayoutPanel52.Controls.Add(Me.TextBoxP13, 2, 0)
        Me.TableLayoutPanel52.Controls.Add(Me.PictureBox60, 0, 0)
        Me.TableLayoutPanel52.Controls.Add(Me.LabelP13, 1, 0)
        Me.TableLayoutPanel52.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel52.Location = New System.Drawing.Point(0, 69)
        Me.TableLayoutPanel52.Name = "TableLayoutPanel52"
        Me.TableLayoutPanel52.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel52.RowCount = 1
        Me.TableLayoutPanel52.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel52.Size = New System.Drawing.Size(642, 31)
        Me.TableLayoutPanel52.TabIndex = 52
        '
        'TextBoxP13
        '
        Me.TextBoxP13.BackColor = System.Drawing.Color.White
        Me.TextBoxP13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP13.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP13.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP13.Location = New System.Drawing.Point(519, 2)
        Me.TextBoxP13.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP13.Name = "TextBoxP13"
        Me.TextBoxP13.ReadOnly = True
        Me.TextBoxP13.Size = New System.Drawing.Size(94, 26)
        Me.TextBoxP13.TabIndex = 1
        Me.TextBoxP13.Text = "0"
        Me.TextBoxP13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox60
        '
        Me.PictureBox60.BackgroundImage = CType(resources.GetObject("PictureBox60.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox60.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox60.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox60.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox60.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox60.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox60.Name = "PictureBox60"
        Me.PictureBox60.Size = New System.Drawing.Size(57, 29)
        Me.PictureBox60.TabIndex = 68
        Me.PictureBox60.TabStop = False
        '
        'LabelP13
        '
        Me.LabelP13.AutoSize = True
        Me.LabelP13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP13.ForeColor = System.Drawing.Color.White
        Me.LabelP13.Location = New System.Drawing.Point(61, 2)
        Me.LabelP13.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP13.Name = "LabelP13"
        Me.LabelP13.Size = New System.Drawing.Size(456, 27)
        Me.LabelP13.TabIndex = 66
        Me.LabelP13.Text = "  = формула / результат"
        Me.LabelP13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label54.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(0, 50)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(397, 19)
        Me.Label54.TabIndex = 51
        Me.Label54.Text = "2. Сумма кратковременных нормативных нагрузок, Н:"
        '
        'TableLayoutPanel44
        '
        Me.TableLayoutPanel44.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel44.ColumnCount = 4
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.0!))
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 72.0!))
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.0!))
        Me.TableLayoutPanel44.Controls.Add(Me.TextBoxP5, 2, 0)
        Me.TableLayoutPanel44.Controls.Add(Me.PictureBox52, 0, 0)
        Me.TableLayoutPanel44.Controls.Add(Me.LabelP5, 1, 0)
        Me.TableLayoutPanel44.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel44.Location = New System.Drawing.Point(0, 19)
        Me.TableLayoutPanel44.Name = "TableLayoutPanel44"
        Me.TableLayoutPanel44.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel44.RowCount = 1
        Me.TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel44.Size = New System.Drawing.Size(642, 31)
        Me.TableLayoutPanel44.TabIndex = 50
        '
        'TextBoxP5
        '
        Me.TextBoxP5.BackColor = System.Drawing.Color.White
        Me.TextBoxP5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP5.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP5.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP5.Location = New System.Drawing.Point(519, 2)
        Me.TextBoxP5.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP5.Name = "TextBoxP5"
        Me.TextBoxP5.ReadOnly = True
        Me.TextBoxP5.Size = New System.Drawing.Size(94, 26)
        Me.TextBoxP5.TabIndex = 1
        Me.TextBoxP5.Text = "0"
        Me.TextBoxP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox52
        '
        Me.PictureBox52.BackgroundImage = CType(resources.GetObject("PictureBox52.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox52.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox52.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox52.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox52.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox52.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox52.Name = "PictureBox52"
        Me.PictureBox52.Size = New System.Drawing.Size(57, 29)
        Me.PictureBox52.TabIndex = 68
        Me.PictureBox52.TabStop = False
        '
        'LabelP5
        '
        Me.LabelP5.AutoSize = True
        Me.LabelP5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP5.ForeColor = System.Drawing.Color.White
        Me.LabelP5.Location = New System.Drawing.Point(61, 2)
        Me.LabelP5.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP5.Name = "LabelP5"
        Me.LabelP5.Size = New System.Drawing.Size(456, 27)
        Me.LabelP5.TabIndex = 66
        Me.LabelP5.Text = "  = формула / результат"
        Me.LabelP5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label38.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(0, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(358, 19)
        Me.Label38.TabIndex = 45
        Me.Label38.Text = "1. Сумма постоянных нормативных нагрузок, Н:"
        '
        'TableLayoutPanel51
        '
        Me.TableLayoutPanel51.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel51.ColumnCount = 4
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel51.Controls.Add(Me.Label52, 3, 0)
        Me.TableLayoutPanel51.Controls.Add(Me.TextBoxP12, 2, 0)
        Me.TableLayoutPanel51.Controls.Add(Me.PictureBox59, 0, 0)
        Me.TableLayoutPanel51.Controls.Add(Me.LabelP12, 1, 0)
        Me.TableLayoutPanel51.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel51.Location = New System.Drawing.Point(0, 310)
        Me.TableLayoutPanel51.Name = "TableLayoutPanel51"
        Me.TableLayoutPanel51.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel51.RowCount = 1
        Me.TableLayoutPanel51.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel51.Size = New System.Drawing.Size(856, 31)
        Me.TableLayoutPanel51.TabIndex = 56
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label52.ForeColor = System.Drawing.Color.White
        Me.Label52.Location = New System.Drawing.Point(429, 2)
        Me.Label52.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(326, 27)
        Me.Label52.TabIndex = 67
        Me.Label52.Text = "- Ветровая нагрузка на конструкцию опоры, Н."
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxP12
        '
        Me.TextBoxP12.BackColor = System.Drawing.Color.White
        Me.TextBoxP12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP12.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP12.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP12.Location = New System.Drawing.Point(342, 2)
        Me.TextBoxP12.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP12.Name = "TextBoxP12"
        Me.TextBoxP12.ReadOnly = True
        Me.TextBoxP12.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxP12.TabIndex = 1
        Me.TextBoxP12.Text = "0"
        Me.TextBoxP12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox59
        '
        Me.PictureBox59.BackgroundImage = CType(resources.GetObject("PictureBox59.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox59.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox59.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox59.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox59.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox59.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox59.Name = "PictureBox59"
        Me.PictureBox59.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox59.TabIndex = 68
        Me.PictureBox59.TabStop = False
        '
        'LabelP12
        '
        Me.LabelP12.AutoSize = True
        Me.LabelP12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP12.ForeColor = System.Drawing.Color.White
        Me.LabelP12.Location = New System.Drawing.Point(46, 2)
        Me.LabelP12.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP12.Name = "LabelP12"
        Me.LabelP12.Size = New System.Drawing.Size(294, 27)
        Me.LabelP12.TabIndex = 66
        Me.LabelP12.Text = "  = формула / результат"
        Me.LabelP12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel50
        '
        Me.TableLayoutPanel50.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel50.ColumnCount = 4
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel50.Controls.Add(Me.Label50, 3, 0)
        Me.TableLayoutPanel50.Controls.Add(Me.TextBoxP11, 2, 0)
        Me.TableLayoutPanel50.Controls.Add(Me.PictureBox58, 0, 0)
        Me.TableLayoutPanel50.Controls.Add(Me.LabelP11, 1, 0)
        Me.TableLayoutPanel50.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel50.Location = New System.Drawing.Point(0, 279)
        Me.TableLayoutPanel50.Name = "TableLayoutPanel50"
        Me.TableLayoutPanel50.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel50.RowCount = 1
        Me.TableLayoutPanel50.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel50.Size = New System.Drawing.Size(856, 31)
        Me.TableLayoutPanel50.TabIndex = 55
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label50.ForeColor = System.Drawing.Color.White
        Me.Label50.Location = New System.Drawing.Point(429, 2)
        Me.Label50.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(376, 27)
        Me.Label50.TabIndex = 67
        Me.Label50.Text = "- Пульсационная составляющая ветровой нагрузки, Н;"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxP11
        '
        Me.TextBoxP11.BackColor = System.Drawing.Color.White
        Me.TextBoxP11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP11.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP11.Location = New System.Drawing.Point(342, 2)
        Me.TextBoxP11.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP11.Name = "TextBoxP11"
        Me.TextBoxP11.ReadOnly = True
        Me.TextBoxP11.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxP11.TabIndex = 1
        Me.TextBoxP11.Text = "0"
        Me.TextBoxP11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox58
        '
        Me.PictureBox58.BackgroundImage = CType(resources.GetObject("PictureBox58.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox58.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox58.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox58.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox58.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox58.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox58.Name = "PictureBox58"
        Me.PictureBox58.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox58.TabIndex = 68
        Me.PictureBox58.TabStop = False
        '
        'LabelP11
        '
        Me.LabelP11.AutoSize = True
        Me.LabelP11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP11.ForeColor = System.Drawing.Color.White
        Me.LabelP11.Location = New System.Drawing.Point(46, 2)
        Me.LabelP11.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP11.Name = "LabelP11"
        Me.LabelP11.Size = New System.Drawing.Size(294, 27)
        Me.LabelP11.TabIndex = 66
        Me.LabelP11.Text = "  = формула / результат"
        Me.LabelP11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel49
        '
        Me.TableLayoutPanel49.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel49.ColumnCount = 4
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel49.Controls.Add(Me.Label46, 3, 0)
        Me.TableLayoutPanel49.Controls.Add(Me.TextBoxP10, 2, 0)
        Me.TableLayoutPanel49.Controls.Add(Me.PictureBox57, 0, 0)
        Me.TableLayoutPanel49.Controls.Add(Me.LabelP10, 1, 0)
        Me.TableLayoutPanel49.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel49.Location = New System.Drawing.Point(0, 248)
        Me.TableLayoutPanel49.Name = "TableLayoutPanel49"
        Me.TableLayoutPanel49.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel49.RowCount = 1
        Me.TableLayoutPanel49.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel49.Size = New System.Drawing.Size(856, 31)
        Me.TableLayoutPanel49.TabIndex = 54
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label46.ForeColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(429, 2)
        Me.Label46.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(391, 27)
        Me.Label46.TabIndex = 67
        Me.Label46.Text = "- Средняя составляющая ветровой нагрузки на опору, Н;"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxP10
        '
        Me.TextBoxP10.BackColor = System.Drawing.Color.White
        Me.TextBoxP10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP10.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP10.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP10.Location = New System.Drawing.Point(342, 2)
        Me.TextBoxP10.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP10.Name = "TextBoxP10"
        Me.TextBoxP10.ReadOnly = True
        Me.TextBoxP10.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxP10.TabIndex = 1
        Me.TextBoxP10.Text = "0"
        Me.TextBoxP10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox57
        '
        Me.PictureBox57.BackgroundImage = CType(resources.GetObject("PictureBox57.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox57.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox57.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox57.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox57.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox57.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox57.Name = "PictureBox57"
        Me.PictureBox57.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox57.TabIndex = 68
        Me.PictureBox57.TabStop = False
        '
        'LabelP10
        '
        Me.LabelP10.AutoSize = True
        Me.LabelP10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP10.ForeColor = System.Drawing.Color.White
        Me.LabelP10.Location = New System.Drawing.Point(46, 2)
        Me.LabelP10.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP10.Name = "LabelP10"
        Me.LabelP10.Size = New System.Drawing.Size(294, 27)
        Me.LabelP10.TabIndex = 66
        Me.LabelP10.Text = "  = формула / результат"
        Me.LabelP10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel47
        '
        Me.TableLayoutPanel47.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel47.ColumnCount = 4
        Me.TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel47.Controls.Add(Me.Label44, 3, 0)
        Me.TableLayoutPanel47.Controls.Add(Me.TextBoxP9, 2, 0)
        Me.TableLayoutPanel47.Controls.Add(Me.PictureBox55, 0, 0)
        Me.TableLayoutPanel47.Controls.Add(Me.LabelP9, 1, 0)
        Me.TableLayoutPanel47.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel47.Location = New System.Drawing.Point(0, 217)
        Me.TableLayoutPanel47.Name = "TableLayoutPanel47"
        Me.TableLayoutPanel47.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel47.RowCount = 1
        Me.TableLayoutPanel47.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel47.Size = New System.Drawing.Size(856, 31)
        Me.TableLayoutPanel47.TabIndex = 53
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(429, 2)
        Me.Label44.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(269, 27)
        Me.Label44.TabIndex = 67
        Me.Label44.Text = "- нагрузка на трос от веса гололёда, Н;"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxP9
        '
        Me.TextBoxP9.BackColor = System.Drawing.Color.White
        Me.TextBoxP9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP9.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP9.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP9.Location = New System.Drawing.Point(342, 2)
        Me.TextBoxP9.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP9.Name = "TextBoxP9"
        Me.TextBoxP9.ReadOnly = True
        Me.TextBoxP9.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxP9.TabIndex = 1
        Me.TextBoxP9.Text = "0"
        Me.TextBoxP9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox55
        '
        Me.PictureBox55.BackgroundImage = CType(resources.GetObject("PictureBox55.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox55.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox55.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox55.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox55.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox55.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox55.Name = "PictureBox55"
        Me.PictureBox55.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox55.TabIndex = 68
        Me.PictureBox55.TabStop = False
        '
        'LabelP9
        '
        Me.LabelP9.AutoSize = True
        Me.LabelP9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP9.ForeColor = System.Drawing.Color.White
        Me.LabelP9.Location = New System.Drawing.Point(46, 2)
        Me.LabelP9.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP9.Name = "LabelP9"
        Me.LabelP9.Size = New System.Drawing.Size(294, 27)
        Me.LabelP9.TabIndex = 66
        Me.LabelP9.Text = "  = формула / результат"
        Me.LabelP9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel48
        '
        Me.TableLayoutPanel48.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel48.ColumnCount = 4
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel48.Controls.Add(Me.Label48, 3, 0)
        Me.TableLayoutPanel48.Controls.Add(Me.TextBoxP8, 2, 0)
        Me.TableLayoutPanel48.Controls.Add(Me.PictureBox56, 0, 0)
        Me.TableLayoutPanel48.Controls.Add(Me.LabelP8, 1, 0)
        Me.TableLayoutPanel48.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel48.Location = New System.Drawing.Point(0, 186)
        Me.TableLayoutPanel48.Name = "TableLayoutPanel48"
        Me.TableLayoutPanel48.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel48.RowCount = 1
        Me.TableLayoutPanel48.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel48.Size = New System.Drawing.Size(856, 31)
        Me.TableLayoutPanel48.TabIndex = 52
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label48.ForeColor = System.Drawing.Color.White
        Me.Label48.Location = New System.Drawing.Point(429, 2)
        Me.Label48.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(288, 27)
        Me.Label48.TabIndex = 67
        Me.Label48.Text = "- нагрузка на провод от веса гололёда, Н;"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxP8
        '
        Me.TextBoxP8.BackColor = System.Drawing.Color.White
        Me.TextBoxP8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP8.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP8.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP8.Location = New System.Drawing.Point(342, 2)
        Me.TextBoxP8.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP8.Name = "TextBoxP8"
        Me.TextBoxP8.ReadOnly = True
        Me.TextBoxP8.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxP8.TabIndex = 1
        Me.TextBoxP8.Text = "0"
        Me.TextBoxP8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox56
        '
        Me.PictureBox56.BackgroundImage = CType(resources.GetObject("PictureBox56.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox56.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox56.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox56.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox56.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox56.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox56.Name = "PictureBox56"
        Me.PictureBox56.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox56.TabIndex = 68
        Me.PictureBox56.TabStop = False
        '
        'LabelP8
        '
        Me.LabelP8.AutoSize = True
        Me.LabelP8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP8.ForeColor = System.Drawing.Color.White
        Me.LabelP8.Location = New System.Drawing.Point(46, 2)
        Me.LabelP8.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP8.Name = "LabelP8"
        Me.LabelP8.Size = New System.Drawing.Size(294, 27)
        Me.LabelP8.TabIndex = 66
        Me.LabelP8.Text = "  = формула / результат"
        Me.LabelP8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel46
        '
        Me.TableLayoutPanel46.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel46.ColumnCount = 4
        Me.TableLayoutPanel46.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel46.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel46.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel46.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel46.Controls.Add(Me.Label42, 3, 0)
        Me.TableLayoutPanel46.Controls.Add(Me.TextBoxP7, 2, 0)
        Me.TableLayoutPanel46.Controls.Add(Me.PictureBox54, 0, 0)
        Me.TableLayoutPanel46.Controls.Add(Me.LabelP7, 1, 0)
        Me.TableLayoutPanel46.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel46.Location = New System.Drawing.Point(0, 155)
        Me.TableLayoutPanel46.Name = "TableLayoutPanel46"
        Me.TableLayoutPanel46.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel46.RowCount = 1
        Me.TableLayoutPanel46.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel46.Size = New System.Drawing.Size(856, 31)
        Me.TableLayoutPanel46.TabIndex = 51
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label42.ForeColor = System.Drawing.Color.White
        Me.Label42.Location = New System.Drawing.Point(429, 2)
        Me.Label42.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(369, 27)
        Me.Label42.TabIndex = 67
        Me.Label42.Text = "- нагрузка на трос от давления ветра без гололёда, Н;"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxP7
        '
        Me.TextBoxP7.BackColor = System.Drawing.Color.White
        Me.TextBoxP7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP7.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP7.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP7.Location = New System.Drawing.Point(342, 2)
        Me.TextBoxP7.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP7.Name = "TextBoxP7"
        Me.TextBoxP7.ReadOnly = True
        Me.TextBoxP7.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxP7.TabIndex = 1
        Me.TextBoxP7.Text = "0"
        Me.TextBoxP7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox54
        '
        Me.PictureBox54.BackgroundImage = CType(resources.GetObject("PictureBox54.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox54.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox54.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox54.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox54.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox54.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox54.Name = "PictureBox54"
        Me.PictureBox54.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox54.TabIndex = 68
        Me.PictureBox54.TabStop = False
        '
        'LabelP7
        '
        Me.LabelP7.AutoSize = True
        Me.LabelP7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP7.ForeColor = System.Drawing.Color.White
        Me.LabelP7.Location = New System.Drawing.Point(46, 2)
        Me.LabelP7.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP7.Name = "LabelP7"
        Me.LabelP7.Size = New System.Drawing.Size(294, 27)
        Me.LabelP7.TabIndex = 66
        Me.LabelP7.Text = "  = формула / результат"
        Me.LabelP7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel45
        '
        Me.TableLayoutPanel45.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel45.ColumnCount = 4
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel45.Controls.Add(Me.Label41, 3, 0)
        Me.TableLayoutPanel45.Controls.Add(Me.TextBoxP6, 2, 0)
        Me.TableLayoutPanel45.Controls.Add(Me.PictureBox53, 0, 0)
        Me.TableLayoutPanel45.Controls.Add(Me.LabelP6, 1, 0)
        Me.TableLayoutPanel45.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel45.Location = New System.Drawing.Point(0, 124)
        Me.TableLayoutPanel45.Name = "TableLayoutPanel45"
        Me.TableLayoutPanel45.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel45.RowCount = 1
        Me.TableLayoutPanel45.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel45.Size = New System.Drawing.Size(856, 31)
        Me.TableLayoutPanel45.TabIndex = 50
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label41.ForeColor = System.Drawing.Color.White
        Me.Label41.Location = New System.Drawing.Point(429, 2)
        Me.Label41.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(388, 27)
        Me.Label41.TabIndex = 67
        Me.Label41.Text = "- нагрузка на провод от давления ветра без гололёда, Н;"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxP6
        '
        Me.TextBoxP6.BackColor = System.Drawing.Color.White
        Me.TextBoxP6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP6.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP6.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP6.Location = New System.Drawing.Point(342, 2)
        Me.TextBoxP6.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP6.Name = "TextBoxP6"
        Me.TextBoxP6.ReadOnly = True
        Me.TextBoxP6.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxP6.TabIndex = 1
        Me.TextBoxP6.Text = "0"
        Me.TextBoxP6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox53
        '
        Me.PictureBox53.BackgroundImage = CType(resources.GetObject("PictureBox53.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox53.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox53.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox53.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox53.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox53.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox53.Name = "PictureBox53"
        Me.PictureBox53.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox53.TabIndex = 68
        Me.PictureBox53.TabStop = False
        '
        'LabelP6
        '
        Me.LabelP6.AutoSize = True
        Me.LabelP6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP6.ForeColor = System.Drawing.Color.White
        Me.LabelP6.Location = New System.Drawing.Point(46, 2)
        Me.LabelP6.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP6.Name = "LabelP6"
        Me.LabelP6.Size = New System.Drawing.Size(294, 27)
        Me.LabelP6.TabIndex = 66
        Me.LabelP6.Text = "  = формула / результат"
        Me.LabelP6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel43
        '
        Me.TableLayoutPanel43.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel43.ColumnCount = 4
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel43.Controls.Add(Me.Label37, 3, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.TextBoxP4, 2, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.PictureBox51, 0, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.LabelP4, 1, 0)
        Me.TableLayoutPanel43.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel43.Location = New System.Drawing.Point(0, 93)
        Me.TableLayoutPanel43.Name = "TableLayoutPanel43"
        Me.TableLayoutPanel43.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel43.RowCount = 1
        Me.TableLayoutPanel43.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel43.Size = New System.Drawing.Size(856, 31)
        Me.TableLayoutPanel43.TabIndex = 49
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label37.ForeColor = System.Drawing.Color.White
        Me.Label37.Location = New System.Drawing.Point(429, 2)
        Me.Label37.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(208, 27)
        Me.Label37.TabIndex = 67
        Me.Label37.Text = "- собственный вес тросов, Н;"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxP4
        '
        Me.TextBoxP4.BackColor = System.Drawing.Color.White
        Me.TextBoxP4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP4.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP4.Location = New System.Drawing.Point(342, 2)
        Me.TextBoxP4.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP4.Name = "TextBoxP4"
        Me.TextBoxP4.ReadOnly = True
        Me.TextBoxP4.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxP4.TabIndex = 1
        Me.TextBoxP4.Text = "0"
        Me.TextBoxP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox51
        '
        Me.PictureBox51.BackgroundImage = CType(resources.GetObject("PictureBox51.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox51.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox51.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox51.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox51.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox51.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox51.Name = "PictureBox51"
        Me.PictureBox51.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox51.TabIndex = 68
        Me.PictureBox51.TabStop = False
        '
        'LabelP4
        '
        Me.LabelP4.AutoSize = True
        Me.LabelP4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP4.ForeColor = System.Drawing.Color.White
        Me.LabelP4.Location = New System.Drawing.Point(46, 2)
        Me.LabelP4.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP4.Name = "LabelP4"
        Me.LabelP4.Size = New System.Drawing.Size(294, 27)
        Me.LabelP4.TabIndex = 66
        Me.LabelP4.Text = "  = формула / результат"
        Me.LabelP4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel42
        '
        Me.TableLayoutPanel42.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel42.ColumnCount = 4
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel42.Controls.Add(Me.Label34, 3, 0)
        Me.TableLayoutPanel42.Controls.Add(Me.TextBoxP3, 2, 0)
        Me.TableLayoutPanel42.Controls.Add(Me.PictureBox50, 0, 0)
        Me.TableLayoutPanel42.Controls.Add(Me.LabelP3, 1, 0)
        Me.TableLayoutPanel42.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel42.Location = New System.Drawing.Point(0, 62)
        Me.TableLayoutPanel42.Name = "TableLayoutPanel42"
        Me.TableLayoutPanel42.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel42.RowCount = 1
        Me.TableLayoutPanel42.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel42.Size = New System.Drawing.Size(856, 31)
        Me.TableLayoutPanel42.TabIndex = 48
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(429, 2)
        Me.Label34.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(227, 27)
        Me.Label34.TabIndex = 67
        Me.Label34.Text = "- собственный вес проводов, Н;"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxP3
        '
        Me.TextBoxP3.BackColor = System.Drawing.Color.White
        Me.TextBoxP3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP3.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP3.Location = New System.Drawing.Point(342, 2)
        Me.TextBoxP3.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP3.Name = "TextBoxP3"
        Me.TextBoxP3.ReadOnly = True
        Me.TextBoxP3.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxP3.TabIndex = 1
        Me.TextBoxP3.Text = "0"
        Me.TextBoxP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox50
        '
        Me.PictureBox50.BackgroundImage = CType(resources.GetObject("PictureBox50.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox50.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox50.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox50.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox50.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox50.Name = "PictureBox50"
        Me.PictureBox50.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox50.TabIndex = 68
        Me.PictureBox50.TabStop = False
        '
        'LabelP3
        '
        Me.LabelP3.AutoSize = True
        Me.LabelP3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP3.ForeColor = System.Drawing.Color.White
        Me.LabelP3.Location = New System.Drawing.Point(46, 2)
        Me.LabelP3.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP3.Name = "LabelP3"
        Me.LabelP3.Size = New System.Drawing.Size(294, 27)
        Me.LabelP3.TabIndex = 66
        Me.LabelP3.Text = "  = формула / результат"
        Me.LabelP3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel41
        '
        Me.TableLayoutPanel41.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel41.ColumnCount = 4
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel41.Controls.Add(Me.Label32, 3, 0)
        Me.TableLayoutPanel41.Controls.Add(Me.TextBoxP2, 2, 0)
        Me.TableLayoutPanel41.Controls.Add(Me.PictureBox49, 0, 0)
        Me.TableLayoutPanel41.Controls.Add(Me.LabelP2, 1, 0)
        Me.TableLayoutPanel41.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel41.Location = New System.Drawing.Point(0, 31)
        Me.TableLayoutPanel41.Name = "TableLayoutPanel41"
        Me.TableLayoutPanel41.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel41.RowCount = 1
        Me.TableLayoutPanel41.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel41.Size = New System.Drawing.Size(856, 31)
        Me.TableLayoutPanel41.TabIndex = 47
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(429, 2)
        Me.Label32.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(326, 27)
        Me.Label32.TabIndex = 67
        Me.Label32.Text = "- собственный вес траверс, арматуры и т.д., Н;"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxP2
        '
        Me.TextBoxP2.BackColor = System.Drawing.Color.White
        Me.TextBoxP2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP2.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP2.Location = New System.Drawing.Point(342, 2)
        Me.TextBoxP2.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP2.Name = "TextBoxP2"
        Me.TextBoxP2.ReadOnly = True
        Me.TextBoxP2.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxP2.TabIndex = 1
        Me.TextBoxP2.Text = "0"
        Me.TextBoxP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox49
        '
        Me.PictureBox49.BackgroundImage = CType(resources.GetObject("PictureBox49.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox49.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox49.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox49.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox49.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox49.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox49.Name = "PictureBox49"
        Me.PictureBox49.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox49.TabIndex = 68
        Me.PictureBox49.TabStop = False
        '
        'LabelP2
        '
        Me.LabelP2.AutoSize = True
        Me.LabelP2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP2.ForeColor = System.Drawing.Color.White
        Me.LabelP2.Location = New System.Drawing.Point(46, 2)
        Me.LabelP2.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP2.Name = "LabelP2"
        Me.LabelP2.Size = New System.Drawing.Size(294, 27)
        Me.LabelP2.TabIndex = 66
        Me.LabelP2.Text = "  = формула / результат"
        Me.LabelP2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel40
        '
        Me.TableLayoutPanel40.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel40.ColumnCount = 4
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel40.Controls.Add(Me.Label31, 3, 0)
        Me.TableLayoutPanel40.Controls.Add(Me.TextBoxP1, 2, 0)
        Me.TableLayoutPanel40.Controls.Add(Me.PictureBox48, 0, 0)
        Me.TableLayoutPanel40.Controls.Add(Me.LabelP1, 1, 0)
        Me.TableLayoutPanel40.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel40.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel40.Name = "TableLayoutPanel40"
        Me.TableLayoutPanel40.Padding = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel40.RowCount = 1
        Me.TableLayoutPanel40.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel40.Size = New System.Drawing.Size(856, 31)
        Me.TableLayoutPanel40.TabIndex = 46
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(429, 2)
        Me.Label31.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(206, 27)
        Me.Label31.TabIndex = 67
        Me.Label31.Text = "- собственный вес опоры, Н;"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxP1
        '
        Me.TextBoxP1.BackColor = System.Drawing.Color.White
        Me.TextBoxP1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxP1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBoxP1.ForeColor = System.Drawing.Color.Black
        Me.TextBoxP1.Location = New System.Drawing.Point(342, 2)
        Me.TextBoxP1.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBoxP1.Name = "TextBoxP1"
        Me.TextBoxP1.ReadOnly = True
        Me.TextBoxP1.Size = New System.Drawing.Size(83, 26)
        Me.TextBoxP1.TabIndex = 1
        Me.TextBoxP1.Text = "0"
        Me.TextBoxP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox48
        '
        Me.PictureBox48.BackgroundImage = CType(resources.GetObject("PictureBox48.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox48.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox48.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox48.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox48.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox48.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox48.Name = "PictureBox48"
        Me.PictureBox48.Size = New System.Drawing.Size(40, 29)
        Me.PictureBox48.TabIndex = 68
        Me.PictureBox48.TabStop = False
        '
        'LabelP1
        '
        Me.LabelP1.AutoSize = True
        Me.LabelP1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelP1.ForeColor = System.Drawing.Color.White
        Me.LabelP1.Location = New System.Drawing.Point(46, 2)
        Me.LabelP1.Margin = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.LabelP1.Name = "LabelP1"
        Me.LabelP1.Size = New System.Drawing.Size(294, 27)
        Me.LabelP1.TabIndex = 66
        Me.LabelP1.Text = "  = формула / результат"
        Me.LabelP1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.FromArgb(0, 64, 0)
        Me.TabPage9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage9.Location = New System.Drawing.Point(4, 4)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(864, 618)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = "   Анкерная опора   "
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.FromArgb(0, 64, 0)
        Me.TabPage7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage7.Location = New System.Drawing.Point(4, 28)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(876, 654)
        Me.TabPage7.TabIndex = 4
        Me.TabPage7.Text = "Проверка арматуры"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(0, 64, 0)
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage3.Controls.Add(Me.DataGridView51)
        Me.TabPage3.Controls.Add(Me.DataGridView50)
        Me.TabPage3.Location = New System.Drawing.Point(4, 28)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(876, 654)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Прочее..."
        '
        'DataGridView51
        '
        Me.DataGridView51.AllowUserToAddRows = False
        Me.DataGridView51.AllowUserToDeleteRows = False
        Me.DataGridView51.AllowUserToResizeRows = False
        Me.DataGridView51.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView51.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView51.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView51.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView51.ColumnHeadersHeight = 25
        Me.DataGridView51.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView51.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn1, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewImageColumn1})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView51.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView51.EnableHeadersVisualStyles = False
        Me.DataGridView51.GridColor = System.Drawing.Color.Black
        Me.DataGridView51.Location = New System.Drawing.Point(483, 48)
        Me.DataGridView51.Name = "DataGridView51"
        Me.DataGridView51.RowHeadersVisible = False
        Me.DataGridView51.RowHeadersWidth = 10
        Me.DataGridView51.Size = New System.Drawing.Size(383, 97)
        Me.DataGridView51.TabIndex = 37
        Me.DataGridView51.Visible = False
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.Format = "N0"
        Me.DataGridViewComboBoxColumn1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewComboBoxColumn1.HeaderText = "Марка провода"
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn1.ToolTipText = "Марка провода"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn1.HeaderText = "Тип провода"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
    End Sub

End Class
