Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart9()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Dim DataGridViewCellStyle112 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle113 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle114 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle115 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle116 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle117 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle118 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle119 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle120 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle121 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle122 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle123 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle124 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle125 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle126 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle127 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle128 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle129 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle130 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle131 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle132 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SplitContainer10.Panel1.Controls.Add(Me.GroupBox15)
        Me.SplitContainer10.Panel1.Controls.Add(Me.ComboBox9)
        Me.SplitContainer10.Panel1.Controls.Add(Me.Label30)
        Me.SplitContainer10.Panel1.Controls.Add(Me.ToolStrip7)
        Me.SplitContainer10.Panel1MinSize = 300
        '
        'SplitContainer10.Panel2
        '
        Me.SplitContainer10.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer10.Panel2.Controls.Add(Me.TabControl4)
        Me.SplitContainer10.Panel2.Controls.Add(Me.ToolStrip8)
        Me.SplitContainer10.Panel2MinSize = 300
        Me.SplitContainer10.Size = New System.Drawing.Size(1466, 640)
        Me.SplitContainer10.SplitterDistance = 300
        Me.SplitContainer10.SplitterWidth = 3
        Me.SplitContainer10.TabIndex = 7
        '
        'GroupBox16
        '
        Me.GroupBox16.BackColor = System.Drawing.Color.Green
        Me.GroupBox16.Controls.Add(Me.TextBox58)
        Me.GroupBox16.Controls.Add(Me.Label205)
        Me.GroupBox16.Controls.Add(Me.PictureBox59)
        Me.GroupBox16.Controls.Add(Me.TextBox46)
        Me.GroupBox16.Controls.Add(Me.DataGridView8)
        Me.GroupBox16.Controls.Add(Me.Label44)
        Me.GroupBox16.Controls.Add(Me.TextBox32)
        Me.GroupBox16.Controls.Add(Me.Label48)
        Me.GroupBox16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox16.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox16.ForeColor = System.Drawing.Color.White
        Me.GroupBox16.Location = New System.Drawing.Point(0, 261)
        Me.GroupBox16.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(296, 230)
        Me.GroupBox16.TabIndex = 58
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Провод/кабель между опорами"
        '
        'TextBox58
        '
        Me.TextBox58.BackColor = System.Drawing.Color.Green
        Me.TextBox58.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox58.ForeColor = System.Drawing.Color.Black
        Me.TextBox58.Location = New System.Drawing.Point(204, 72)
        Me.TextBox58.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(54, 22)
        Me.TextBox58.TabIndex = 79
        Me.TextBox58.Text = "0"
        Me.TextBox58.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label205
        '
        Me.Label205.AutoSize = True
        Me.Label205.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label205.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label205.Location = New System.Drawing.Point(3, 66)
        Me.Label205.Name = "Label205"
        Me.Label205.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.Label205.Size = New System.Drawing.Size(161, 22)
        Me.Label205.TabIndex = 78
        Me.Label205.Text = "Ветровой пролёт, м:"
        '
        'PictureBox59
        '
        Me.PictureBox59.Image = CType(resources.GetObject("PictureBox59.Image"), System.Drawing.Image)
        Me.PictureBox59.Location = New System.Drawing.Point(260, 46)
        Me.PictureBox59.Name = "PictureBox59"
        Me.PictureBox59.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox59.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox59.TabIndex = 77
        Me.PictureBox59.TabStop = False
        '
        'TextBox46
        '
        Me.TextBox46.BackColor = System.Drawing.Color.Green
        Me.TextBox46.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox46.ForeColor = System.Drawing.Color.Black
        Me.TextBox46.Location = New System.Drawing.Point(204, 46)
        Me.TextBox46.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(54, 22)
        Me.TextBox46.TabIndex = 69
        Me.TextBox46.Text = "0"
        Me.TextBox46.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataGridView8
        '
        Me.DataGridView8.AllowUserToAddRows = False
        Me.DataGridView8.AllowUserToDeleteRows = False
        Me.DataGridView8.AllowUserToResizeRows = False
        Me.DataGridView8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView8.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView8.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle112.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle112.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle112.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle112.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle112.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle112.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle112.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView8.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle112
        Me.DataGridView8.ColumnHeadersHeight = 25
        Me.DataGridView8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView8.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn4, Me.DataGridViewImageColumn15, Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn65})
        DataGridViewCellStyle113.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle113.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle113.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle113.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle113.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle113.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle113.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView8.DefaultCellStyle = DataGridViewCellStyle113
        Me.DataGridView8.EnableHeadersVisualStyles = False
        Me.DataGridView8.GridColor = System.Drawing.Color.Black
        Me.DataGridView8.Location = New System.Drawing.Point(3, 97)
        Me.DataGridView8.Name = "DataGridView8"
        Me.DataGridView8.RowHeadersVisible = False
        Me.DataGridView8.RowHeadersWidth = 10
        Me.DataGridView8.Size = New System.Drawing.Size(290, 130)
        Me.DataGridView8.TabIndex = 68
        '
        'DataGridViewComboBoxColumn4
        '
        Me.DataGridViewComboBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewComboBoxColumn4.ContextMenuStrip = Me.ContextMenuStrip8
        DataGridViewCellStyle114.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle114.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle114.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn4.DefaultCellStyle = DataGridViewCellStyle114
        Me.DataGridViewComboBoxColumn4.HeaderText = "Провод TELREVAN"
        Me.DataGridViewComboBoxColumn4.Name = "DataGridViewComboBoxColumn4"
        Me.DataGridViewComboBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'ContextMenuStrip8
        '
        Me.ContextMenuStrip8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem19, Me.ToolStripMenuItem20})
        Me.ContextMenuStrip8.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip8.Size = New System.Drawing.Size(156, 48)
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Image = CType(resources.GetObject("ToolStripMenuItem19.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem19.Text = "Добавить цепь"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Image = CType(resources.GetObject("ToolStripMenuItem20.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem20.Text = "Удалить цепь"
        '
        'DataGridViewImageColumn15
        '
        Me.DataGridViewImageColumn15.HeaderText = "info"
        Me.DataGridViewImageColumn15.Image = CType(resources.GetObject("DataGridViewImageColumn15.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn15.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn15.Name = "DataGridViewImageColumn15"
        Me.DataGridViewImageColumn15.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn15.Visible = False
        Me.DataGridViewImageColumn15.Width = 30
        '
        'DataGridViewTextBoxColumn43
        '
        Me.DataGridViewTextBoxColumn43.HeaderText = ""
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        Me.DataGridViewTextBoxColumn43.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn43.Width = 30
        '
        'DataGridViewTextBoxColumn65
        '
        DataGridViewCellStyle115.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle115.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle115.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn65.DefaultCellStyle = DataGridViewCellStyle115
        Me.DataGridViewTextBoxColumn65.HeaderText = "№"
        Me.DataGridViewTextBoxColumn65.Name = "DataGridViewTextBoxColumn65"
        Me.DataGridViewTextBoxColumn65.ReadOnly = True
        Me.DataGridViewTextBoxColumn65.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn65.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn65.Width = 50
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label44.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label44.Location = New System.Drawing.Point(3, 44)
        Me.Label44.Name = "Label44"
        Me.Label44.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.Label44.Size = New System.Drawing.Size(193, 22)
        Me.Label44.TabIndex = 67
        Me.Label44.Text = "Приведённый пролёт, м:"
        '
        'TextBox32
        '
        Me.TextBox32.BackColor = System.Drawing.Color.White
        Me.TextBox32.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox32.ForeColor = System.Drawing.Color.Black
        Me.TextBox32.Location = New System.Drawing.Point(204, 17)
        Me.TextBox32.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(81, 25)
        Me.TextBox32.TabIndex = 65
        Me.TextBox32.Text = "0"
        Me.TextBox32.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label48.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label48.Location = New System.Drawing.Point(3, 22)
        Me.Label48.Name = "Label48"
        Me.Label48.Padding = New System.Windows.Forms.Padding(5, 0, 5, 5)
        Me.Label48.Size = New System.Drawing.Size(184, 22)
        Me.Label48.TabIndex = 64
        Me.Label48.Text = "Расстояние по плану, м:"
        '
        'GroupBox17
        '
        Me.GroupBox17.BackColor = System.Drawing.Color.Green
        Me.GroupBox17.Controls.Add(Me.TextBox30)
        Me.GroupBox17.Controls.Add(Me.PictureBox58)
        Me.GroupBox17.Controls.Add(Me.TextBox20)
        Me.GroupBox17.Controls.Add(Me.ComboBox21)
        Me.GroupBox17.Controls.Add(Me.Label31)
        Me.GroupBox17.Controls.Add(Me.TextBox26)
        Me.GroupBox17.Controls.Add(Me.ComboBox30)
        Me.GroupBox17.Controls.Add(Me.Label46)
        Me.GroupBox17.Controls.Add(Me.Label47)
        Me.GroupBox17.Controls.Add(Me.Label49)
        Me.GroupBox17.Controls.Add(Me.Label50)
        Me.GroupBox17.Controls.Add(Me.Label51)
        Me.GroupBox17.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox17.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox17.ForeColor = System.Drawing.Color.White
        Me.GroupBox17.Location = New System.Drawing.Point(0, 116)
        Me.GroupBox17.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(296, 145)
        Me.GroupBox17.TabIndex = 60
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Начальная опора (для проверки)"
        '
        'TextBox30
        '
        Me.TextBox30.BackColor = System.Drawing.Color.White
        Me.TextBox30.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox30.ForeColor = System.Drawing.Color.Black
        Me.TextBox30.Location = New System.Drawing.Point(185, 19)
        Me.TextBox30.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(100, 25)
        Me.TextBox30.TabIndex = 65
        Me.TextBox30.Text = "1"
        Me.TextBox30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox58
        '
        Me.PictureBox58.Image = CType(resources.GetObject("PictureBox58.Image"), System.Drawing.Image)
        Me.PictureBox58.Location = New System.Drawing.Point(190, 115)
        Me.PictureBox58.Name = "PictureBox58"
        Me.PictureBox58.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox58.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox58.TabIndex = 77
        Me.PictureBox58.TabStop = False
        '
        'TextBox20
        '
        Me.TextBox20.BackColor = System.Drawing.Color.White
        Me.TextBox20.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox20.ForeColor = System.Drawing.Color.Black
        Me.TextBox20.Location = New System.Drawing.Point(222, 82)
        Me.TextBox20.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(63, 25)
        Me.TextBox20.TabIndex = 74
        Me.TextBox20.Text = "0"
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox21
        '
        Me.ComboBox21.BackColor = System.Drawing.Color.White
        Me.ComboBox21.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox21.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox21.ForeColor = System.Drawing.Color.Black
        Me.ComboBox21.FormattingEnabled = True
        Me.ComboBox21.Location = New System.Drawing.Point(74, 82)
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox21.Size = New System.Drawing.Size(100, 26)
        Me.ComboBox21.TabIndex = 73
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label31.Location = New System.Drawing.Point(177, 85)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(43, 17)
        Me.Label31.TabIndex = 69
        Me.Label31.Text = "H, м:"
        '
        'TextBox26
        '
        Me.TextBox26.BackColor = System.Drawing.Color.White
        Me.TextBox26.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox26.ForeColor = System.Drawing.Color.Black
        Me.TextBox26.Location = New System.Drawing.Point(222, 115)
        Me.TextBox26.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(63, 25)
        Me.TextBox26.TabIndex = 72
        Me.TextBox26.Text = "0"
        Me.TextBox26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox30
        '
        Me.ComboBox30.BackColor = System.Drawing.Color.White
        Me.ComboBox30.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox30.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox30.FormattingEnabled = True
        Me.ComboBox30.Location = New System.Drawing.Point(185, 50)
        Me.ComboBox30.Name = "ComboBox30"
        Me.ComboBox30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox30.Size = New System.Drawing.Size(100, 26)
        Me.ComboBox30.TabIndex = 70
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label46.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label46.Location = New System.Drawing.Point(3, 108)
        Me.Label46.Name = "Label46"
        Me.Label46.Padding = New System.Windows.Forms.Padding(5, 10, 5, 5)
        Me.Label46.Size = New System.Drawing.Size(148, 32)
        Me.Label46.TabIndex = 69
        Me.Label46.Text = "Отметка земли, м:"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label47.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label47.Location = New System.Drawing.Point(3, 76)
        Me.Label47.Name = "Label47"
        Me.Label47.Padding = New System.Windows.Forms.Padding(5, 10, 0, 5)
        Me.Label47.Size = New System.Drawing.Size(70, 32)
        Me.Label47.TabIndex = 68
        Me.Label47.Text = "Стойка:"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label49.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label49.Location = New System.Drawing.Point(3, 44)
        Me.Label49.Name = "Label49"
        Me.Label49.Padding = New System.Windows.Forms.Padding(5, 10, 5, 5)
        Me.Label49.Size = New System.Drawing.Size(118, 32)
        Me.Label49.TabIndex = 67
        Me.Label49.Text = "Марка опоры:"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(115, 273)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(25, 19)
        Me.Label50.TabIndex = 66
        Me.Label50.Text = "%"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label51.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label51.Location = New System.Drawing.Point(3, 22)
        Me.Label51.Name = "Label51"
        Me.Label51.Padding = New System.Windows.Forms.Padding(5, 0, 5, 5)
        Me.Label51.Size = New System.Drawing.Size(87, 22)
        Me.Label51.TabIndex = 64
        Me.Label51.Text = "№ опоры:"
        '
        'ComboBox11
        '
        Me.ComboBox11.BackColor = System.Drawing.Color.White
        Me.ComboBox11.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(0, 90)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox11.Size = New System.Drawing.Size(296, 26)
        Me.ComboBox11.TabIndex = 59
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label45.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.White
        Me.Label45.Location = New System.Drawing.Point(0, 73)
        Me.Label45.Name = "Label45"
        Me.Label45.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label45.Size = New System.Drawing.Size(154, 17)
        Me.Label45.TabIndex = 58
        Me.Label45.Text = "2. Типовой проект:"
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.Color.Green
        Me.GroupBox15.Controls.Add(Me.PictureBox57)
        Me.GroupBox15.Controls.Add(Me.Label32)
        Me.GroupBox15.Controls.Add(Me.ComboBox22)
        Me.GroupBox15.Controls.Add(Me.TextBox27)
        Me.GroupBox15.Controls.Add(Me.TextBox28)
        Me.GroupBox15.Controls.Add(Me.ComboBox31)
        Me.GroupBox15.Controls.Add(Me.Label39)
        Me.GroupBox15.Controls.Add(Me.Label40)
        Me.GroupBox15.Controls.Add(Me.Label41)
        Me.GroupBox15.Controls.Add(Me.Label42)
        Me.GroupBox15.Controls.Add(Me.TextBox31)
        Me.GroupBox15.Controls.Add(Me.Label43)
        Me.GroupBox15.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox15.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox15.ForeColor = System.Drawing.Color.White
        Me.GroupBox15.Location = New System.Drawing.Point(0, 491)
        Me.GroupBox15.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(296, 145)
        Me.GroupBox15.TabIndex = 57
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Конечная опора"
        '
        'PictureBox57
        '
        Me.PictureBox57.Image = CType(resources.GetObject("PictureBox57.Image"), System.Drawing.Image)
        Me.PictureBox57.Location = New System.Drawing.Point(190, 115)
        Me.PictureBox57.Name = "PictureBox57"
        Me.PictureBox57.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox57.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox57.TabIndex = 76
        Me.PictureBox57.TabStop = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label32.Location = New System.Drawing.Point(177, 86)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(43, 17)
        Me.Label32.TabIndex = 75
        Me.Label32.Text = "H, м:"
        '
        'ComboBox22
        '
        Me.ComboBox22.BackColor = System.Drawing.Color.White
        Me.ComboBox22.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox22.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox22.ForeColor = System.Drawing.Color.Black
        Me.ComboBox22.FormattingEnabled = True
        Me.ComboBox22.Location = New System.Drawing.Point(74, 83)
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox22.Size = New System.Drawing.Size(100, 26)
        Me.ComboBox22.TabIndex = 74
        '
        'TextBox27
        '
        Me.TextBox27.BackColor = System.Drawing.Color.White
        Me.TextBox27.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox27.ForeColor = System.Drawing.Color.Black
        Me.TextBox27.Location = New System.Drawing.Point(222, 115)
        Me.TextBox27.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(63, 25)
        Me.TextBox27.TabIndex = 72
        Me.TextBox27.Text = "0"
        Me.TextBox27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28
        '
        Me.TextBox28.BackColor = System.Drawing.Color.White
        Me.TextBox28.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28.ForeColor = System.Drawing.Color.Black
        Me.TextBox28.Location = New System.Drawing.Point(222, 83)
        Me.TextBox28.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(63, 25)
        Me.TextBox28.TabIndex = 71
        Me.TextBox28.Text = "0"
        Me.TextBox28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox31
        '
        Me.ComboBox31.BackColor = System.Drawing.Color.White
        Me.ComboBox31.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox31.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox31.FormattingEnabled = True
        Me.ComboBox31.Location = New System.Drawing.Point(185, 50)
        Me.ComboBox31.Name = "ComboBox31"
        Me.ComboBox31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox31.Size = New System.Drawing.Size(100, 26)
        Me.ComboBox31.TabIndex = 70
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label39.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label39.Location = New System.Drawing.Point(3, 108)
        Me.Label39.Name = "Label39"
        Me.Label39.Padding = New System.Windows.Forms.Padding(5, 10, 5, 5)
        Me.Label39.Size = New System.Drawing.Size(148, 32)
        Me.Label39.TabIndex = 69
        Me.Label39.Text = "Отметка земли, м:"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label40.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label40.Location = New System.Drawing.Point(3, 76)
        Me.Label40.Name = "Label40"
        Me.Label40.Padding = New System.Windows.Forms.Padding(5, 10, 0, 5)
        Me.Label40.Size = New System.Drawing.Size(70, 32)
        Me.Label40.TabIndex = 68
        Me.Label40.Text = "Стойка:"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label41.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label41.Location = New System.Drawing.Point(3, 44)
        Me.Label41.Name = "Label41"
        Me.Label41.Padding = New System.Windows.Forms.Padding(5, 10, 5, 5)
        Me.Label41.Size = New System.Drawing.Size(118, 32)
        Me.Label41.TabIndex = 67
        Me.Label41.Text = "Марка опоры:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(115, 273)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(25, 19)
        Me.Label42.TabIndex = 66
        Me.Label42.Text = "%"
        '
        'TextBox31
        '
        Me.TextBox31.BackColor = System.Drawing.Color.White
        Me.TextBox31.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox31.ForeColor = System.Drawing.Color.Black
        Me.TextBox31.Location = New System.Drawing.Point(185, 19)
        Me.TextBox31.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(100, 25)
        Me.TextBox31.TabIndex = 65
        Me.TextBox31.Text = "2"
        Me.TextBox31.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label43.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label43.Location = New System.Drawing.Point(3, 22)
        Me.Label43.Name = "Label43"
        Me.Label43.Padding = New System.Windows.Forms.Padding(5, 0, 5, 5)
        Me.Label43.Size = New System.Drawing.Size(87, 22)
        Me.Label43.TabIndex = 64
        Me.Label43.Text = "№ опоры:"
        '
        'ComboBox9
        '
        Me.ComboBox9.BackColor = System.Drawing.Color.White
        Me.ComboBox9.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(0, 47)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox9.Size = New System.Drawing.Size(296, 26)
        Me.ComboBox9.Sorted = True
        Me.ComboBox9.TabIndex = 27
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label30.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Location = New System.Drawing.Point(0, 30)
        Me.Label30.Name = "Label30"
        Me.Label30.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label30.Size = New System.Drawing.Size(117, 17)
        Me.Label30.TabIndex = 26
        Me.Label30.Text = "1. Имя линии:"
        '
        'ToolStrip7
        '
        Me.ToolStrip7.AutoSize = False
        Me.ToolStrip7.BackColor = System.Drawing.Color.DarkGreen
        Me.ToolStrip7.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton30, Me.ToolStripTextBox1})
        Me.ToolStrip7.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(296, 30)
        Me.ToolStrip7.TabIndex = 16
        Me.ToolStrip7.Text = "ToolStrip7"
        '
        'ToolStripButton30
        '
        Me.ToolStripButton30.AutoSize = False
        Me.ToolStripButton30.BackColor = System.Drawing.Color.Yellow
        Me.ToolStripButton30.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripButton30.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton30.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton30.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton30.Name = "ToolStripButton30"
        Me.ToolStripButton30.Size = New System.Drawing.Size(102, 23)
        Me.ToolStripButton30.Text = "ЗАПОЛНИТЬ"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox1.ForeColor = System.Drawing.Color.Red
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(150, 30)
        Me.ToolStripTextBox1.Text = "Идет процесс..."
        Me.ToolStripTextBox1.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolStripTextBox1.Visible = False
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.TabPage10)
        Me.TabControl4.Controls.Add(Me.TabPage11)
        Me.TabControl4.Controls.Add(Me.TabPage15)
        Me.TabControl4.Controls.Add(Me.TabPage16)
        Me.TabControl4.Controls.Add(Me.TabPage17)
        Me.TabControl4.Controls.Add(Me.TabPage18)
        Me.TabControl4.Controls.Add(Me.TabPage19)
        Me.TabControl4.Controls.Add(Me.TabPage20)
        Me.TabControl4.Controls.Add(Me.TabPage21)
        Me.TabControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabControl4.Location = New System.Drawing.Point(0, 30)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(1159, 606)
        Me.TabControl4.TabIndex = 20
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.Color.Green
        Me.TabPage10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage10.Controls.Add(Me.SplitContainer11)
        Me.TabPage10.Location = New System.Drawing.Point(4, 28)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(1151, 574)
        Me.TabPage10.TabIndex = 0
        Me.TabPage10.Text = "Исходные параметры"
        '
        'SplitContainer11
        '
        Me.SplitContainer11.BackColor = System.Drawing.Color.White
        Me.SplitContainer11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer11.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer11.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer11.Name = "SplitContainer11"
        '
        'SplitContainer11.Panel1
        '
        Me.SplitContainer11.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer11.Panel1.Controls.Add(Me.SplitContainer13)
        Me.SplitContainer11.Panel1MinSize = 250
        '
        'SplitContainer11.Panel2
        '
        Me.SplitContainer11.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer11.Panel2.Controls.Add(Me.TabControl6)
        Me.SplitContainer11.Panel2MinSize = 250
        Me.SplitContainer11.Size = New System.Drawing.Size(1141, 564)
        Me.SplitContainer11.SplitterDistance = 700
        Me.SplitContainer11.SplitterWidth = 3
        Me.SplitContainer11.TabIndex = 7
        '
        'SplitContainer13
        '
        Me.SplitContainer13.BackColor = System.Drawing.Color.White
        Me.SplitContainer13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer13.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer13.ForeColor = System.Drawing.Color.Black
        Me.SplitContainer13.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer13.Name = "SplitContainer13"
        Me.SplitContainer13.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer13.Panel1
        '
        Me.SplitContainer13.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer13.Panel1.Controls.Add(Me.DataGridView9)
        Me.SplitContainer13.Panel1MinSize = 30
        '
        'SplitContainer13.Panel2
        '
        Me.SplitContainer13.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer13.Panel2.Controls.Add(Me.GroupBox20)
        Me.SplitContainer13.Size = New System.Drawing.Size(700, 564)
        Me.SplitContainer13.SplitterDistance = 300
        Me.SplitContainer13.SplitterWidth = 3
        Me.SplitContainer13.TabIndex = 22
        '
        'DataGridView9
        '
        Me.DataGridView9.AllowUserToAddRows = False
        Me.DataGridView9.AllowUserToDeleteRows = False
        Me.DataGridView9.AllowUserToResizeRows = False
        DataGridViewCellStyle116.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView9.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle116
        Me.DataGridView9.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView9.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle117.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle117.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle117.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle117.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle117.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle117.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle117.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView9.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle117
        Me.DataGridView9.ColumnHeadersHeight = 25
        Me.DataGridView9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView9.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn44, Me.DataGridViewTextBoxColumn45})
        DataGridViewCellStyle118.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle118.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle118.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle118.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle118.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle118.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle118.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView9.DefaultCellStyle = DataGridViewCellStyle118
        Me.DataGridView9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView9.EnableHeadersVisualStyles = False
        Me.DataGridView9.GridColor = System.Drawing.Color.Black
        Me.DataGridView9.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView9.Name = "DataGridView9"
        Me.DataGridView9.RowHeadersVisible = False
        Me.DataGridView9.RowHeadersWidth = 10
        Me.DataGridView9.Size = New System.Drawing.Size(696, 296)
        Me.DataGridView9.TabIndex = 19
        '
        'DataGridViewTextBoxColumn44
        '
        Me.DataGridViewTextBoxColumn44.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle119.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle119.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle119.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn44.DefaultCellStyle = DataGridViewCellStyle119
        Me.DataGridViewTextBoxColumn44.HeaderText = "Параметр кабеля/провода"
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        Me.DataGridViewTextBoxColumn44.ReadOnly = True
        Me.DataGridViewTextBoxColumn44.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn44.ToolTipText = "Параметр кабеля / провода"
        '
        'DataGridViewTextBoxColumn45
        '
        DataGridViewCellStyle120.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle120.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle120.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle120.NullValue = Nothing
        Me.DataGridViewTextBoxColumn45.DefaultCellStyle = DataGridViewCellStyle120
        Me.DataGridViewTextBoxColumn45.HeaderText = "Значание"
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        Me.DataGridViewTextBoxColumn45.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn45.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox20
        '
        Me.GroupBox20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox20.Controls.Add(Me.DataGridView51)
        Me.GroupBox20.Controls.Add(Me.PictureBox62)
        Me.GroupBox20.Controls.Add(Me.DataGridView50)
        Me.GroupBox20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox20.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox20.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(696, 257)
        Me.GroupBox20.TabIndex = 21
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Расположение провода на опоре"
        '
        'DataGridView51
        '
        Me.DataGridView51.AllowUserToAddRows = False
        Me.DataGridView51.AllowUserToDeleteRows = False
        Me.DataGridView51.AllowUserToResizeRows = False
        Me.DataGridView51.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView51.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView51.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView51.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle121.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle121.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle121.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle121.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle121.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle121.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle121.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView51.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle121
        Me.DataGridView51.ColumnHeadersHeight = 25
        Me.DataGridView51.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView51.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn59, Me.DataGridViewComboBoxColumn5, Me.DataGridViewTextBoxColumn60, Me.DataGridViewTextBoxColumn64})
        Me.DataGridView51.ContextMenuStrip = Me.ContextMenuStrip14
        DataGridViewCellStyle122.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle122.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle122.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle122.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle122.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle122.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle122.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView51.DefaultCellStyle = DataGridViewCellStyle122
        Me.DataGridView51.EnableHeadersVisualStyles = False
        Me.DataGridView51.GridColor = System.Drawing.Color.Black
        Me.DataGridView51.Location = New System.Drawing.Point(370, 25)
        Me.DataGridView51.Name = "DataGridView51"
        Me.DataGridView51.RowHeadersVisible = False
        Me.DataGridView51.RowHeadersWidth = 10
        Me.DataGridView51.Size = New System.Drawing.Size(320, 226)
        Me.DataGridView51.TabIndex = 34
        '
        'DataGridViewTextBoxColumn59
        '
        DataGridViewCellStyle123.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle123.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle123.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn59.DefaultCellStyle = DataGridViewCellStyle123
        Me.DataGridViewTextBoxColumn59.HeaderText = "№"
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        Me.DataGridViewTextBoxColumn59.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn59.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn59.Width = 50
        '
        'DataGridViewComboBoxColumn5
        '
        Me.DataGridViewComboBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle124.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle124.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle124.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn5.DefaultCellStyle = DataGridViewCellStyle124
        Me.DataGridViewComboBoxColumn5.HeaderText = "Тип провода"
        Me.DataGridViewComboBoxColumn5.Name = "DataGridViewComboBoxColumn5"
        Me.DataGridViewComboBoxColumn5.ReadOnly = True
        Me.DataGridViewComboBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewComboBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn60
        '
        DataGridViewCellStyle125.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle125.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle125.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn60.DefaultCellStyle = DataGridViewCellStyle125
        Me.DataGridViewTextBoxColumn60.HeaderText = "H , мм"
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        Me.DataGridViewTextBoxColumn60.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn60.ToolTipText = "Расстояние до нижнего провода, мм"
        Me.DataGridViewTextBoxColumn60.Width = 60
        '
        'DataGridViewTextBoxColumn64
        '
        DataGridViewCellStyle126.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle126.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle126.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn64.DefaultCellStyle = DataGridViewCellStyle126
        Me.DataGridViewTextBoxColumn64.HeaderText = "S, мм"
        Me.DataGridViewTextBoxColumn64.Name = "DataGridViewTextBoxColumn64"
        Me.DataGridViewTextBoxColumn64.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn64.ToolTipText = "Расстояние провода до оси опоры, мм"
        Me.DataGridViewTextBoxColumn64.Width = 60
        '
        'PictureBox62
        '
        Me.PictureBox62.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox62.BackColor = System.Drawing.Color.White
        Me.PictureBox62.BackgroundImage = CType(resources.GetObject("PictureBox62.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox62.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox62.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox62.Location = New System.Drawing.Point(330, 25)
        Me.PictureBox62.Name = "PictureBox62"
        Me.PictureBox62.Size = New System.Drawing.Size(36, 226)
        Me.PictureBox62.TabIndex = 33
        Me.PictureBox62.TabStop = False
        '
        'DataGridView50
        '
        Me.DataGridView50.AllowUserToAddRows = False
        Me.DataGridView50.AllowUserToDeleteRows = False
        Me.DataGridView50.AllowUserToResizeRows = False
        Me.DataGridView50.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataGridView50.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView50.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle127.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle127.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle127.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle127.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle127.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle127.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle127.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView50.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle127
        Me.DataGridView50.ColumnHeadersHeight = 25
        Me.DataGridView50.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView50.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn6, Me.DataGridViewTextBoxColumn62, Me.DataGridViewTextBoxColumn63, Me.Column42})
        Me.DataGridView50.ContextMenuStrip = Me.ContextMenuStrip13
        DataGridViewCellStyle128.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle128.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle128.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle128.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle128.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle128.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle128.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView50.DefaultCellStyle = DataGridViewCellStyle128
        Me.DataGridView50.EnableHeadersVisualStyles = False
        Me.DataGridView50.GridColor = System.Drawing.Color.Black
        Me.DataGridView50.Location = New System.Drawing.Point(6, 25)
        Me.DataGridView50.Name = "DataGridView50"
        Me.DataGridView50.RowHeadersVisible = False
        Me.DataGridView50.RowHeadersWidth = 10
        Me.DataGridView50.Size = New System.Drawing.Size(320, 226)
        Me.DataGridView50.TabIndex = 32
        '
        'DataGridViewComboBoxColumn6
        '
        Me.DataGridViewComboBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle129.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle129.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle129.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn6.DefaultCellStyle = DataGridViewCellStyle129
        Me.DataGridViewComboBoxColumn6.HeaderText = "Тип провода"
        Me.DataGridViewComboBoxColumn6.Name = "DataGridViewComboBoxColumn6"
        Me.DataGridViewComboBoxColumn6.ReadOnly = True
        Me.DataGridViewComboBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewComboBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn62
        '
        DataGridViewCellStyle130.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle130.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle130.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle130.Format = "N2"
        DataGridViewCellStyle130.NullValue = Nothing
        Me.DataGridViewTextBoxColumn62.DefaultCellStyle = DataGridViewCellStyle130
        Me.DataGridViewTextBoxColumn62.HeaderText = "H , мм"
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        Me.DataGridViewTextBoxColumn62.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn62.ToolTipText = "Расстояние до нижнего провода, мм"
        Me.DataGridViewTextBoxColumn62.Width = 60
        '
        'DataGridViewTextBoxColumn63
        '
        DataGridViewCellStyle131.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle131.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle131.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle131.Format = "N2"
        DataGridViewCellStyle131.NullValue = Nothing
        Me.DataGridViewTextBoxColumn63.DefaultCellStyle = DataGridViewCellStyle131
        Me.DataGridViewTextBoxColumn63.HeaderText = "S, мм"
        Me.DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        Me.DataGridViewTextBoxColumn63.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn63.ToolTipText = "Расстояние провода до оси опоры, мм"
        Me.DataGridViewTextBoxColumn63.Width = 60
        '
        'Column42
        '
        DataGridViewCellStyle132.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle132.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle132.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle132.Format = "N0"
        DataGridViewCellStyle132.NullValue = Nothing
        Me.Column42.DefaultCellStyle = DataGridViewCellStyle132
        Me.Column42.HeaderText = "№"
        Me.Column42.Name = "Column42"
        Me.Column42.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column42.ToolTipText = "Номер провода"
        Me.Column42.Width = 50
        '
        'TabControl6
        '
        Me.TabControl6.Controls.Add(Me.TabPage25)
        Me.TabControl6.Controls.Add(Me.TabPage28)
        Me.TabControl6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl6.Location = New System.Drawing.Point(0, 0)
        Me.TabControl6.Name = "TabControl6"
        Me.TabControl6.SelectedIndex = 0
        Me.TabControl6.Size = New System.Drawing.Size(434, 560)
        Me.TabControl6.TabIndex = 21
        '
        'TabPage25
        '
        Me.TabPage25.BackColor = System.Drawing.Color.Green
        Me.TabPage25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage25.Controls.Add(Me.SplitContainer3)
        Me.TabPage25.ForeColor = System.Drawing.Color.Black
        Me.TabPage25.Location = New System.Drawing.Point(4, 28)
        Me.TabPage25.Name = "TabPage25"
        Me.TabPage25.Size = New System.Drawing.Size(426, 528)
        Me.TabPage25.TabIndex = 0
        Me.TabPage25.Text = "Климатические условия"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BackColor = System.Drawing.Color.White
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.ForeColor = System.Drawing.Color.Black
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer3.Panel1MinSize = 10
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer3.Panel2.Controls.Add(Me.GroupBox4)
        Me.SplitContainer3.Panel2MinSize = 10
        Me.SplitContainer3.Size = New System.Drawing.Size(422, 524)
        Me.SplitContainer3.SplitterDistance = 455
        Me.SplitContainer3.SplitterWidth = 3
        Me.SplitContainer3.TabIndex = 6
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.Color.White
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer2.Panel1Collapsed = True
        Me.SplitContainer2.Panel1MinSize = 0
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer2.Panel2.Controls.Add(Me.TextBox15)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label34)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TextBox6)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ComboBox2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.RadioButton3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainer2.Panel2.Controls.Add(Me.RadioButton2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TextBox5)
        Me.SplitContainer2.Panel2.Controls.Add(Me.RadioButton1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label7)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TextBox3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TextBox4)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label6)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ComboBox4)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ComboBox3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label5)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TextBox2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TextBox34)
    End Sub
End Class
