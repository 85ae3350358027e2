Partial Class Исполнительная
    Inherits System.Windows.Forms.Form

    'Так как следующая процедура является обязательной для редактора форм Windows Forms,
    'ее можно изменять, используя редактор форм Windows Forms.
    'Не изменяйте ее с помощью редактора исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim DataGridViewCellStyle125 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle126 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle127 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle128 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle129 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle130 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle131 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle132 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle133 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle134 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle135 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle136 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle137 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle138 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle139 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle140 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle141 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle142 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle143 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle144 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle145 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle146 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle147 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle148 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle149 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle150 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle151 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle152 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle153 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle154 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'DataGridViewTextBoxColumn51
        '
        DataGridViewCellStyle125.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle125.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle125.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn51.DefaultCellStyle = DataGridViewCellStyle125
        Me.DataGridViewTextBoxColumn51.HeaderText = "Координата Z"
        Me.DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        Me.DataGridViewTextBoxColumn51.ReadOnly = True
        Me.DataGridViewTextBoxColumn51.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn51.ToolTipText = "Координата Z"
        '
        'DataGridViewTextBoxColumn53
        '
        DataGridViewCellStyle126.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle126.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle126.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn53.DefaultCellStyle = DataGridViewCellStyle126
        Me.DataGridViewTextBoxColumn53.HeaderText = "Примечание"
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        Me.DataGridViewTextBoxColumn53.ReadOnly = True
        Me.DataGridViewTextBoxColumn53.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn53.ToolTipText = "Примечание"
        Me.DataGridViewTextBoxColumn53.Width = 200
        '
        'RichTextBoxV3
        '
        Me.RichTextBoxV3.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV3.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV3.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV3.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV3.Name = "RichTextBoxV3"
        Me.RichTextBoxV3.ReadOnly = True
        Me.RichTextBoxV3.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV3.TabIndex = 84
        Me.RichTextBoxV3.Text = ""
        Me.RichTextBoxV3.WordWrap = False
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(SWP_SHOWWINDOW, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TabPage9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage9.Controls.Add(Me.DataGridViewV4)
        Me.TabPage9.Controls.Add(Me.RichTextBoxV4)
        Me.TabPage9.Location = New System.Drawing.Point(4, 28)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(603, 163)
        Me.TabPage9.TabIndex = 5
        Me.TabPage9.Text = "Ведомость демонтированного оборудования"
        '
        'DataGridViewV4
        '
        Me.DataGridViewV4.AllowUserToAddRows = False
        Me.DataGridViewV4.AllowUserToDeleteRows = False
        Me.DataGridViewV4.AllowUserToResizeRows = False
        Me.DataGridViewV4.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewV4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridViewV4.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle127.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle127.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(SWP_SHOWWINDOW, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle127.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle127.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle127.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle127.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle127.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewV4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle127
        Me.DataGridViewV4.ColumnHeadersHeight = 25
        Me.DataGridViewV4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridViewV4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn52, Me.DataGridViewTextBoxColumn54, Me.DataGridViewTextBoxColumn55, Me.DataGridViewTextBoxColumn56, Me.DataGridViewTextBoxColumn57, Me.DataGridViewTextBoxColumn58})
        DataGridViewCellStyle128.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle128.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle128.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle128.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle128.SelectionBackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle128.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle128.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewV4.DefaultCellStyle = DataGridViewCellStyle128
        Me.DataGridViewV4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewV4.EnableHeadersVisualStyles = False
        Me.DataGridViewV4.GridColor = System.Drawing.Color.Black
        Me.DataGridViewV4.Location = New System.Drawing.Point(0, 65)
        Me.DataGridViewV4.Name = "DataGridViewV4"
        Me.DataGridViewV4.ReadOnly = True
        Me.DataGridViewV4.RowHeadersVisible = False
        Me.DataGridViewV4.RowHeadersWidth = 10
        Me.DataGridViewV4.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewV4.Size = New System.Drawing.Size(599, 94)
        Me.DataGridViewV4.TabIndex = 83
        '
        'DataGridViewTextBoxColumn52
        '
        DataGridViewCellStyle129.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle129.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle129.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn52.DefaultCellStyle = DataGridViewCellStyle129
        Me.DataGridViewTextBoxColumn52.HeaderText = "№"
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        Me.DataGridViewTextBoxColumn52.ReadOnly = True
        Me.DataGridViewTextBoxColumn52.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn52.ToolTipText = "Номер п/п"
        Me.DataGridViewTextBoxColumn52.Width = 30
        '
        'DataGridViewTextBoxColumn54
        '
        Me.DataGridViewTextBoxColumn54.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle130.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle130.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle130.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn54.DefaultCellStyle = DataGridViewCellStyle130
        Me.DataGridViewTextBoxColumn54.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        Me.DataGridViewTextBoxColumn54.ReadOnly = True
        Me.DataGridViewTextBoxColumn54.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn54.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn54.ToolTipText = "Наименование электрооборудования, комплекта"
        '
        'DataGridViewTextBoxColumn55
        '
        Me.DataGridViewTextBoxColumn55.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle131.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle131.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle131.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn55.DefaultCellStyle = DataGridViewCellStyle131
        Me.DataGridViewTextBoxColumn55.HeaderText = "Тип, марка"
        Me.DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        Me.DataGridViewTextBoxColumn55.ReadOnly = True
        Me.DataGridViewTextBoxColumn55.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn55.ToolTipText = "Тип, марка"
        '
        'DataGridViewTextBoxColumn56
        '
        Me.DataGridViewTextBoxColumn56.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle132.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle132.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle132.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn56.DefaultCellStyle = DataGridViewCellStyle132
        Me.DataGridViewTextBoxColumn56.HeaderText = "Заводской номер"
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        Me.DataGridViewTextBoxColumn56.ReadOnly = True
        Me.DataGridViewTextBoxColumn56.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn56.ToolTipText = "Заводской номер или маркировка"
        '
        'DataGridViewTextBoxColumn57
        '
        Me.DataGridViewTextBoxColumn57.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle133.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle133.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle133.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn57.DefaultCellStyle = DataGridViewCellStyle133
        Me.DataGridViewTextBoxColumn57.HeaderText = "Количество"
        Me.DataGridViewTextBoxColumn57.Name = "DataGridViewTextBoxColumn57"
        Me.DataGridViewTextBoxColumn57.ReadOnly = True
        Me.DataGridViewTextBoxColumn57.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn57.ToolTipText = "Количество"
        '
        'DataGridViewTextBoxColumn58
        '
        Me.DataGridViewTextBoxColumn58.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle134.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle134.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle134.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn58.DefaultCellStyle = DataGridViewCellStyle134
        Me.DataGridViewTextBoxColumn58.HeaderText = "Примечание"
        Me.DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        Me.DataGridViewTextBoxColumn58.ReadOnly = True
        Me.DataGridViewTextBoxColumn58.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn58.ToolTipText = "Примечание"
        '
        'RichTextBoxV4
        '
        Me.RichTextBoxV4.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV4.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV4.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV4.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV4.Name = "RichTextBoxV4"
        Me.RichTextBoxV4.ReadOnly = True
        Me.RichTextBoxV4.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV4.TabIndex = 82
        Me.RichTextBoxV4.Text = ""
        Me.RichTextBoxV4.WordWrap = False
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.Color.White
        Me.TabPage10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage10.Controls.Add(Me.RichTextBoxV5)
        Me.TabPage10.Location = New System.Drawing.Point(4, 28)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(603, 163)
        Me.TabPage10.TabIndex = 6
        Me.TabPage10.Text = "Обложка"
        '
        'RichTextBoxV5
        '
        Me.RichTextBoxV5.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV5.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV5.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV5.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV5.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV5.Name = "RichTextBoxV5"
        Me.RichTextBoxV5.ReadOnly = True
        Me.RichTextBoxV5.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV5.TabIndex = 83
        Me.RichTextBoxV5.Text = ""
        Me.RichTextBoxV5.WordWrap = False
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(SWP_SHOWWINDOW, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TabPage11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage11.Controls.Add(Me.DataGridViewV6)
        Me.TabPage11.Controls.Add(Me.RichTextBoxV6)
        Me.TabPage11.Location = New System.Drawing.Point(4, 28)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(603, 163)
        Me.TabPage11.TabIndex = 7
        Me.TabPage11.Text = "Паспорт проекта"
        '
        'DataGridViewV6
        '
        Me.DataGridViewV6.AllowUserToAddRows = False
        Me.DataGridViewV6.AllowUserToDeleteRows = False
        Me.DataGridViewV6.AllowUserToResizeRows = False
        Me.DataGridViewV6.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewV6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridViewV6.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle135.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle135.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(SWP_SHOWWINDOW, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle135.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle135.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle135.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle135.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle135.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewV6.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle135
        Me.DataGridViewV6.ColumnHeadersHeight = 25
        Me.DataGridViewV6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridViewV6.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn60, Me.DataGridViewTextBoxColumn61, Me.DataGridViewTextBoxColumn62, Me.DataGridViewTextBoxColumn63, Me.DataGridViewTextBoxColumn64})
        DataGridViewCellStyle136.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle136.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle136.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle136.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle136.SelectionBackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle136.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle136.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewV6.DefaultCellStyle = DataGridViewCellStyle136
        Me.DataGridViewV6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewV6.EnableHeadersVisualStyles = False
        Me.DataGridViewV6.GridColor = System.Drawing.Color.Black
        Me.DataGridViewV6.Location = New System.Drawing.Point(0, 65)
        Me.DataGridViewV6.Name = "DataGridViewV6"
        Me.DataGridViewV6.ReadOnly = True
        Me.DataGridViewV6.RowHeadersVisible = False
        Me.DataGridViewV6.RowHeadersWidth = 10
        Me.DataGridViewV6.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewV6.Size = New System.Drawing.Size(599, 94)
        Me.DataGridViewV6.TabIndex = 85
        '
        'DataGridViewTextBoxColumn60
        '
        Me.DataGridViewTextBoxColumn60.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle137.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle137.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle137.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn60.DefaultCellStyle = DataGridViewCellStyle137
        Me.DataGridViewTextBoxColumn60.HeaderText = "Наименование опоры"
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        Me.DataGridViewTextBoxColumn60.ReadOnly = True
        Me.DataGridViewTextBoxColumn60.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn60.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn60.ToolTipText = "Наименование опоры"
        '
        'DataGridViewTextBoxColumn61
        '
        Me.DataGridViewTextBoxColumn61.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle138.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle138.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle138.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn61.DefaultCellStyle = DataGridViewCellStyle138
        Me.DataGridViewTextBoxColumn61.HeaderText = "Установлено, шт."
        Me.DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        Me.DataGridViewTextBoxColumn61.ReadOnly = True
        Me.DataGridViewTextBoxColumn61.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn61.ToolTipText = "Установлено, шт."
        '
        'DataGridViewTextBoxColumn62
        '
        Me.DataGridViewTextBoxColumn62.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle139.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle139.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle139.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn62.DefaultCellStyle = DataGridViewCellStyle139
        Me.DataGridViewTextBoxColumn62.HeaderText = "Марка опоры"
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        Me.DataGridViewTextBoxColumn62.ReadOnly = True
        Me.DataGridViewTextBoxColumn62.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn62.ToolTipText = "Марка опоры"
        '
        'DataGridViewTextBoxColumn63
        '
        Me.DataGridViewTextBoxColumn63.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle140.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle140.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle140.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn63.DefaultCellStyle = DataGridViewCellStyle140
        Me.DataGridViewTextBoxColumn63.HeaderText = "Материал опоры"
        Me.DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        Me.DataGridViewTextBoxColumn63.ReadOnly = True
        Me.DataGridViewTextBoxColumn63.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn63.ToolTipText = "Материал опоры"
        '
        'DataGridViewTextBoxColumn64
        '
        Me.DataGridViewTextBoxColumn64.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle141.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle141.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle141.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn64.DefaultCellStyle = DataGridViewCellStyle141
        Me.DataGridViewTextBoxColumn64.HeaderText = "Защитное покрытие"
        Me.DataGridViewTextBoxColumn64.Name = "DataGridViewTextBoxColumn64"
        Me.DataGridViewTextBoxColumn64.ReadOnly = True
        Me.DataGridViewTextBoxColumn64.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn64.ToolTipText = "Защитное покрытие"
        '
        'RichTextBoxV6
        '
        Me.RichTextBoxV6.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV6.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV6.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV6.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV6.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV6.Name = "RichTextBoxV6"
        Me.RichTextBoxV6.ReadOnly = True
        Me.RichTextBoxV6.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV6.TabIndex = 84
        Me.RichTextBoxV6.Text = ""
        Me.RichTextBoxV6.WordWrap = False
        '
        'TabPage12
        '
        Me.TabPage12.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(SWP_SHOWWINDOW, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TabPage12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage12.Controls.Add(Me.DataGridViewV7)
        Me.TabPage12.Controls.Add(Me.RichTextBoxV7)
        Me.TabPage12.Location = New System.Drawing.Point(4, 28)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(603, 163)
        Me.TabPage12.TabIndex = 8
        Me.TabPage12.Text = "Содержание"
        '
        'DataGridViewV7
        '
        Me.DataGridViewV7.AllowUserToAddRows = False
        Me.DataGridViewV7.AllowUserToDeleteRows = False
        Me.DataGridViewV7.AllowUserToResizeRows = False
        Me.DataGridViewV7.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewV7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridViewV7.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle142.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle142.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(SWP_SHOWWINDOW, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle142.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle142.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle142.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle142.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle142.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewV7.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle142
        Me.DataGridViewV7.ColumnHeadersHeight = 25
        Me.DataGridViewV7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridViewV7.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn59, Me.DataGridViewTextBoxColumn65, Me.DataGridViewTextBoxColumn66, Me.DataGridViewTextBoxColumn67})
        DataGridViewCellStyle143.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle143.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle143.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle143.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle143.SelectionBackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle143.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle143.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewV7.DefaultCellStyle = DataGridViewCellStyle143
        Me.DataGridViewV7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewV7.EnableHeadersVisualStyles = False
        Me.DataGridViewV7.GridColor = System.Drawing.Color.Black
        Me.DataGridViewV7.Location = New System.Drawing.Point(0, 65)
        Me.DataGridViewV7.Name = "DataGridViewV7"
        Me.DataGridViewV7.ReadOnly = True
        Me.DataGridViewV7.RowHeadersVisible = False
        Me.DataGridViewV7.RowHeadersWidth = 10
        Me.DataGridViewV7.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewV7.Size = New System.Drawing.Size(599, 94)
        Me.DataGridViewV7.TabIndex = 87
        '
        'DataGridViewTextBoxColumn59
        '
        DataGridViewCellStyle144.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle144.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle144.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn59.DefaultCellStyle = DataGridViewCellStyle144
        Me.DataGridViewTextBoxColumn59.HeaderText = "№"
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        Me.DataGridViewTextBoxColumn59.ReadOnly = True
        Me.DataGridViewTextBoxColumn59.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn59.ToolTipText = "Номер п/п"
        Me.DataGridViewTextBoxColumn59.Width = 30
        '
        'DataGridViewTextBoxColumn65
        '
        Me.DataGridViewTextBoxColumn65.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle145.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle145.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle145.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn65.DefaultCellStyle = DataGridViewCellStyle145
        Me.DataGridViewTextBoxColumn65.HeaderText = "Состав документации"
        Me.DataGridViewTextBoxColumn65.Name = "DataGridViewTextBoxColumn65"
        Me.DataGridViewTextBoxColumn65.ReadOnly = True
        Me.DataGridViewTextBoxColumn65.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn65.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn65.ToolTipText = "Состав документации"
        '
        'DataGridViewTextBoxColumn66
        '
        DataGridViewCellStyle146.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle146.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle146.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn66.DefaultCellStyle = DataGridViewCellStyle146
        Me.DataGridViewTextBoxColumn66.HeaderText = "Количество листов"
        Me.DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        Me.DataGridViewTextBoxColumn66.ReadOnly = True
        Me.DataGridViewTextBoxColumn66.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn66.ToolTipText = "Количество листов"
        Me.DataGridViewTextBoxColumn66.Width = 180
        '
        'DataGridViewTextBoxColumn67
        '
        DataGridViewCellStyle147.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle147.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle147.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn67.DefaultCellStyle = DataGridViewCellStyle147
        Me.DataGridViewTextBoxColumn67.HeaderText = "Примечание"
        Me.DataGridViewTextBoxColumn67.Name = "DataGridViewTextBoxColumn67"
        Me.DataGridViewTextBoxColumn67.ReadOnly = True
        Me.DataGridViewTextBoxColumn67.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn67.ToolTipText = "Примечание"
        Me.DataGridViewTextBoxColumn67.Width = 150
        '
        'RichTextBoxV7
        '
        Me.RichTextBoxV7.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV7.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV7.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV7.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV7.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV7.Name = "RichTextBoxV7"
        Me.RichTextBoxV7.ReadOnly = True
        Me.RichTextBoxV7.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV7.TabIndex = 86
        Me.RichTextBoxV7.Text = ""
        Me.RichTextBoxV7.WordWrap = False
        '
        'TabPage13
        '
        Me.TabPage13.BackColor = System.Drawing.Color.White
        Me.TabPage13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage13.Controls.Add(Me.RichTextBoxV8)
        Me.TabPage13.Location = New System.Drawing.Point(4, 28)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(603, 163)
        Me.TabPage13.TabIndex = 9
        Me.TabPage13.Text = "Ведомость изменений"
        '
        'RichTextBoxV8
        '
        Me.RichTextBoxV8.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV8.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV8.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV8.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV8.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV8.Name = "RichTextBoxV8"
        Me.RichTextBoxV8.ReadOnly = True
        Me.RichTextBoxV8.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV8.TabIndex = 87
        Me.RichTextBoxV8.Text = ""
        Me.RichTextBoxV8.WordWrap = False
        '
        'TabPage14
        '
        Me.TabPage14.BackColor = System.Drawing.Color.White
        Me.TabPage14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage14.Controls.Add(Me.RichTextBoxV9)
        Me.TabPage14.Location = New System.Drawing.Point(4, 28)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Size = New System.Drawing.Size(603, 163)
        Me.TabPage14.TabIndex = 10
        Me.TabPage14.Text = "Ведомость недоделок"
        '
        'RichTextBoxV9
        '
        Me.RichTextBoxV9.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV9.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV9.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV9.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV9.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV9.Name = "RichTextBoxV9"
        Me.RichTextBoxV9.ReadOnly = True
        Me.RichTextBoxV9.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV9.TabIndex = 88
        Me.RichTextBoxV9.Text = ""
        Me.RichTextBoxV9.WordWrap = False
        '
        'TabPage17
        '
        Me.TabPage17.BackColor = System.Drawing.Color.White
        Me.TabPage17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage17.Controls.Add(Me.RichTextBoxV10)
        Me.TabPage17.Location = New System.Drawing.Point(4, 28)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Size = New System.Drawing.Size(603, 163)
        Me.TabPage17.TabIndex = 11
        Me.TabPage17.Text = "Пользовательская ведомость"
        '
        'RichTextBoxV10
        '
        Me.RichTextBoxV10.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV10.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV10.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV10.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV10.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV10.Name = "RichTextBoxV10"
        Me.RichTextBoxV10.ReadOnly = True
        Me.RichTextBoxV10.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV10.TabIndex = 89
        Me.RichTextBoxV10.Text = ""
        Me.RichTextBoxV10.WordWrap = False
        '
        'TabPage18
        '
        Me.TabPage18.BackColor = System.Drawing.Color.White
        Me.TabPage18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage18.Controls.Add(Me.RichTextBoxV11)
        Me.TabPage18.Location = New System.Drawing.Point(4, 28)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Size = New System.Drawing.Size(603, 163)
        Me.TabPage18.TabIndex = 12
        Me.TabPage18.Text = "Акт скрытых работ"
        '
        'RichTextBoxV11
        '
        Me.RichTextBoxV11.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV11.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV11.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV11.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV11.Name = "RichTextBoxV11"
        Me.RichTextBoxV11.ReadOnly = True
        Me.RichTextBoxV11.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV11.TabIndex = 90
        Me.RichTextBoxV11.Text = ""
        Me.RichTextBoxV11.WordWrap = False
        '
        'TabPage19
        '
        Me.TabPage19.BackColor = System.Drawing.Color.White
        Me.TabPage19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage19.Controls.Add(Me.RichTextBoxV12)
        Me.TabPage19.Location = New System.Drawing.Point(4, 28)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Size = New System.Drawing.Size(603, 163)
        Me.TabPage19.TabIndex = 13
        Me.TabPage19.Text = "Акт технической готовности"
        '
        'RichTextBoxV12
        '
        Me.RichTextBoxV12.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV12.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV12.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV12.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV12.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV12.Name = "RichTextBoxV12"
        Me.RichTextBoxV12.ReadOnly = True
        Me.RichTextBoxV12.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV12.TabIndex = 90
        Me.RichTextBoxV12.Text = ""
        Me.RichTextBoxV12.WordWrap = False
        '
        'TabPage20
        '
        Me.TabPage20.BackColor = System.Drawing.Color.White
        Me.TabPage20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage20.Controls.Add(Me.RichTextBoxV13)
        Me.TabPage20.Location = New System.Drawing.Point(4, 28)
        Me.TabPage20.Name = "TabPage20"
        Me.TabPage20.Size = New System.Drawing.Size(603, 163)
        Me.TabPage20.TabIndex = 14
        Me.TabPage20.Text = "Паспорт заземляющего устройства"
        '
        'RichTextBoxV13
        '
        Me.RichTextBoxV13.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV13.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV13.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV13.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV13.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV13.Name = "RichTextBoxV13"
        Me.RichTextBoxV13.ReadOnly = True
        Me.RichTextBoxV13.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV13.TabIndex = 90
        Me.RichTextBoxV13.Text = ""
        Me.RichTextBoxV13.WordWrap = False
        '
        'TabPage21
        '
        Me.TabPage21.BackColor = System.Drawing.Color.White
        Me.TabPage21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage21.Controls.Add(Me.RichTextBoxV14)
        Me.TabPage21.Location = New System.Drawing.Point(4, 28)
        Me.TabPage21.Name = "TabPage21"
        Me.TabPage21.Size = New System.Drawing.Size(603, 163)
        Me.TabPage21.TabIndex = 15
        Me.TabPage21.Text = "Паспорт ТП"
        '
        'RichTextBoxV14
        '
        Me.RichTextBoxV14.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV14.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV14.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV14.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV14.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV14.Name = "RichTextBoxV14"
        Me.RichTextBoxV14.ReadOnly = True
        Me.RichTextBoxV14.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV14.TabIndex = 91
        Me.RichTextBoxV14.Text = ""
        Me.RichTextBoxV14.WordWrap = False
        '
        'TabPage22
        '
        Me.TabPage22.BackColor = System.Drawing.Color.White
        Me.TabPage22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage22.Controls.Add(Me.RichTextBoxV15)
        Me.TabPage22.Location = New System.Drawing.Point(4, 28)
        Me.TabPage22.Name = "TabPage22"
        Me.TabPage22.Size = New System.Drawing.Size(603, 163)
        Me.TabPage22.TabIndex = 16
        Me.TabPage22.Text = "Паспорт контура ТП"
        '
        'RichTextBoxV15
        '
        Me.RichTextBoxV15.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV15.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV15.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV15.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV15.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV15.Name = "RichTextBoxV15"
        Me.RichTextBoxV15.ReadOnly = True
        Me.RichTextBoxV15.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV15.TabIndex = 92
        Me.RichTextBoxV15.Text = ""
        Me.RichTextBoxV15.WordWrap = False
        '
        'TabPage23
        '
        Me.TabPage23.BackColor = System.Drawing.Color.White
        Me.TabPage23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage23.Controls.Add(Me.RichTextBoxV16)
        Me.TabPage23.Location = New System.Drawing.Point(4, 28)
        Me.TabPage23.Name = "TabPage23"
        Me.TabPage23.Size = New System.Drawing.Size(603, 163)
        Me.TabPage23.TabIndex = 17
        Me.TabPage23.Text = "Акт разбивки траншеи"
        '
        'RichTextBoxV16
        '
        Me.RichTextBoxV16.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV16.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV16.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV16.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV16.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV16.Name = "RichTextBoxV16"
        Me.RichTextBoxV16.ReadOnly = True
        Me.RichTextBoxV16.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV16.TabIndex = 93
        Me.RichTextBoxV16.Text = ""
        Me.RichTextBoxV16.WordWrap = False
        '
        'TabPage24
        '
        Me.TabPage24.BackColor = System.Drawing.Color.White
        Me.TabPage24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage24.Controls.Add(Me.RichTextBoxV17)
        Me.TabPage24.Location = New System.Drawing.Point(4, 28)
        Me.TabPage24.Name = "TabPage24"
        Me.TabPage24.Size = New System.Drawing.Size(603, 163)
        Me.TabPage24.TabIndex = 18
        Me.TabPage24.Text = "Акт приёмки траншеи"
        '
        'RichTextBoxV17
        '
        Me.RichTextBoxV17.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV17.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV17.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV17.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV17.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV17.Name = "RichTextBoxV17"
        Me.RichTextBoxV17.ReadOnly = True
        Me.RichTextBoxV17.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV17.TabIndex = 93
        Me.RichTextBoxV17.Text = ""
        Me.RichTextBoxV17.WordWrap = False
        '
        'TabPage25
        '
        Me.TabPage25.BackColor = System.Drawing.Color.White
        Me.TabPage25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage25.Controls.Add(Me.RichTextBoxV18)
        Me.TabPage25.Location = New System.Drawing.Point(4, 28)
        Me.TabPage25.Name = "TabPage25"
        Me.TabPage25.Size = New System.Drawing.Size(603, 163)
        Me.TabPage25.TabIndex = 19
        Me.TabPage25.Text = "Акт осмотра траншеи"
        '
        'RichTextBoxV18
        '
        Me.RichTextBoxV18.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV18.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV18.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV18.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV18.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV18.Name = "RichTextBoxV18"
        Me.RichTextBoxV18.ReadOnly = True
        Me.RichTextBoxV18.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV18.TabIndex = 93
        Me.RichTextBoxV18.Text = ""
        Me.RichTextBoxV18.WordWrap = False
        '
        'TabPage26
        '
        Me.TabPage26.BackColor = System.Drawing.Color.White
        Me.TabPage26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage26.Controls.Add(Me.RichTextBoxV19)
        Me.TabPage26.Location = New System.Drawing.Point(4, 28)
        Me.TabPage26.Name = "TabPage26"
        Me.TabPage26.Size = New System.Drawing.Size(603, 163)
        Me.TabPage26.TabIndex = 20
        Me.TabPage26.Text = "Акт надзора"
        '
        'RichTextBoxV19
        '
        Me.RichTextBoxV19.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV19.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV19.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV19.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV19.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV19.Name = "RichTextBoxV19"
        Me.RichTextBoxV19.ReadOnly = True
        Me.RichTextBoxV19.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV19.TabIndex = 94
        Me.RichTextBoxV19.Text = ""
        Me.RichTextBoxV19.WordWrap = False
        '
        'TabPage27
        '
        Me.TabPage27.BackColor = System.Drawing.Color.White
        Me.TabPage27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage27.Controls.Add(Me.RichTextBoxV20)
        Me.TabPage27.Location = New System.Drawing.Point(4, 28)
        Me.TabPage27.Name = "TabPage27"
        Me.TabPage27.Size = New System.Drawing.Size(603, 163)
        Me.TabPage27.TabIndex = 21
        Me.TabPage27.Text = "Акт осмотра кабелей"
        '
        'RichTextBoxV20
        '
        Me.RichTextBoxV20.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV20.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV20.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV20.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV20.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV20.Name = "RichTextBoxV20"
        Me.RichTextBoxV20.ReadOnly = True
        Me.RichTextBoxV20.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV20.TabIndex = 94
        Me.RichTextBoxV20.Text = ""
        Me.RichTextBoxV20.WordWrap = False
        '
        'TabPage28
        '
        Me.TabPage28.BackColor = System.Drawing.Color.White
        Me.TabPage28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage28.Controls.Add(Me.RichTextBoxV21)
        Me.TabPage28.Location = New System.Drawing.Point(4, 28)
        Me.TabPage28.Name = "TabPage28"
        Me.TabPage28.Size = New System.Drawing.Size(603, 163)
        Me.TabPage28.TabIndex = 22
        Me.TabPage28.Text = "Кабельный журнал"
        '
        'RichTextBoxV21
        '
        Me.RichTextBoxV21.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV21.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV21.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV21.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV21.Name = "RichTextBoxV21"
        Me.RichTextBoxV21.ReadOnly = True
        Me.RichTextBoxV21.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV21.TabIndex = 94
        Me.RichTextBoxV21.Text = ""
        Me.RichTextBoxV21.WordWrap = False
        '
        'TabPage29
        '
        Me.TabPage29.BackColor = System.Drawing.Color.White
        Me.TabPage29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage29.Controls.Add(Me.RichTextBoxV22)
        Me.TabPage29.Location = New System.Drawing.Point(4, 28)
        Me.TabPage29.Name = "TabPage29"
        Me.TabPage29.Size = New System.Drawing.Size(603, 163)
        Me.TabPage29.TabIndex = 23
        Me.TabPage29.Text = "Журнал разделки"
        '
        'RichTextBoxV22
        '
        Me.RichTextBoxV22.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV22.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV22.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV22.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV22.Name = "RichTextBoxV22"
        Me.RichTextBoxV22.ReadOnly = True
        Me.RichTextBoxV22.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV22.TabIndex = 94
        Me.RichTextBoxV22.Text = ""
        Me.RichTextBoxV22.WordWrap = False
        '
        'TabPage30
        '
        Me.TabPage30.BackColor = System.Drawing.Color.White
        Me.TabPage30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage30.Controls.Add(Me.DataGridViewV23)
        Me.TabPage30.Controls.Add(Me.RichTextBoxV23)
        Me.TabPage30.Location = New System.Drawing.Point(4, 28)
        Me.TabPage30.Name = "TabPage30"
        Me.TabPage30.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage30.Size = New System.Drawing.Size(603, 163)
        Me.TabPage30.TabIndex = 24
        Me.TabPage30.Text = "Ведомость координат КЛ"
        '
        'DataGridViewV23
        '
        Me.DataGridViewV23.AllowUserToAddRows = False
        Me.DataGridViewV23.AllowUserToDeleteRows = False
        Me.DataGridViewV23.AllowUserToResizeRows = False
        Me.DataGridViewV23.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewV23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridViewV23.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle148.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle148.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(SWP_SHOWWINDOW, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle148.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle148.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle148.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle148.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle148.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewV23.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle148
        Me.DataGridViewV23.ColumnHeadersHeight = 25
        Me.DataGridViewV23.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridViewV23.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn115, Me.DataGridViewTextBoxColumn116, Me.DataGridViewTextBoxColumn117, Me.DataGridViewTextBoxColumn118, Me.DataGridViewTextBoxColumn119})
        DataGridViewCellStyle149.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle149.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle149.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle149.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle149.SelectionBackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle149.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle149.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewV23.DefaultCellStyle = DataGridViewCellStyle149
        Me.DataGridViewV23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewV23.EnableHeadersVisualStyles = False
        Me.DataGridViewV23.GridColor = System.Drawing.Color.Black
        Me.DataGridViewV23.Location = New System.Drawing.Point(3, 68)
        Me.DataGridViewV23.Name = "DataGridViewV23"
        Me.DataGridViewV23.ReadOnly = True
        Me.DataGridViewV23.RowHeadersVisible = False
        Me.DataGridViewV23.RowHeadersWidth = 10
        Me.DataGridViewV23.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewV23.Size = New System.Drawing.Size(593, 88)
        Me.DataGridViewV23.TabIndex = 96
        '
        'DataGridViewTextBoxColumn115
        '
        DataGridViewCellStyle150.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle150.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle150.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn115.DefaultCellStyle = DataGridViewCellStyle150
        Me.DataGridViewTextBoxColumn115.HeaderText = "№ опоры"
        Me.DataGridViewTextBoxColumn115.Name = "DataGridViewTextBoxColumn115"
        Me.DataGridViewTextBoxColumn115.ReadOnly = True
        Me.DataGridViewTextBoxColumn115.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn115.ToolTipText = "Номер опоры"
        Me.DataGridViewTextBoxColumn115.Width = 80
        '
        'DataGridViewTextBoxColumn116
        '
        Me.DataGridViewTextBoxColumn116.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle151.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle151.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle151.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn116.DefaultCellStyle = DataGridViewCellStyle151
        Me.DataGridViewTextBoxColumn116.HeaderText = "Координата X"
        Me.DataGridViewTextBoxColumn116.Name = "DataGridViewTextBoxColumn116"
        Me.DataGridViewTextBoxColumn116.ReadOnly = True
        Me.DataGridViewTextBoxColumn116.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn116.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn116.ToolTipText = "Координата X"
        '
        'DataGridViewTextBoxColumn117
        '
        Me.DataGridViewTextBoxColumn117.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle152.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle152.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle152.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn117.DefaultCellStyle = DataGridViewCellStyle152
        Me.DataGridViewTextBoxColumn117.HeaderText = "Координата Y"
        Me.DataGridViewTextBoxColumn117.Name = "DataGridViewTextBoxColumn117"
        Me.DataGridViewTextBoxColumn117.ReadOnly = True
        Me.DataGridViewTextBoxColumn117.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn117.ToolTipText = "Координата Y"
        '
        'DataGridViewTextBoxColumn118
        '
        Me.DataGridViewTextBoxColumn118.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle153.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle153.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle153.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn118.DefaultCellStyle = DataGridViewCellStyle153
        Me.DataGridViewTextBoxColumn118.HeaderText = "Координата Z"
        Me.DataGridViewTextBoxColumn118.Name = "DataGridViewTextBoxColumn118"
        Me.DataGridViewTextBoxColumn118.ReadOnly = True
        Me.DataGridViewTextBoxColumn118.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn118.ToolTipText = "Координата Z"
        '
        'DataGridViewTextBoxColumn119
        '
        DataGridViewCellStyle154.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle154.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle154.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn119.DefaultCellStyle = DataGridViewCellStyle154
        Me.DataGridViewTextBoxColumn119.HeaderText = "Примечание"
        Me.DataGridViewTextBoxColumn119.Name = "DataGridViewTextBoxColumn119"
        Me.DataGridViewTextBoxColumn119.ReadOnly = True
        Me.DataGridViewTextBoxColumn119.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn119.ToolTipText = "Примечание"
        Me.DataGridViewTextBoxColumn119.Width = 200
        '
        'RichTextBoxV23
        '
        Me.RichTextBoxV23.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV23.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV23.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV23.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV23.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBoxV23.Name = "RichTextBoxV23"
        Me.RichTextBoxV23.ReadOnly = True
        Me.RichTextBoxV23.Size = New System.Drawing.Size(593, 65)
        Me.RichTextBoxV23.TabIndex = 95
        Me.RichTextBoxV23.Text = ""
        Me.RichTextBoxV23.WordWrap = False
        '
        'TabPage31
        '
        Me.TabPage31.BackColor = System.Drawing.Color.White
        Me.TabPage31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage31.Controls.Add(Me.RichTextBoxV24)
        Me.TabPage31.Location = New System.Drawing.Point(4, 28)
        Me.TabPage31.Name = "TabPage31"
        Me.TabPage31.Size = New System.Drawing.Size(603, 163)
        Me.TabPage31.TabIndex = 25
        Me.TabPage31.Text = "Протокол №1"
        '
        'RichTextBoxV24
        '
        Me.RichTextBoxV24.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV24.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV24.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV24.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV24.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV24.Name = "RichTextBoxV24"
        Me.RichTextBoxV24.ReadOnly = True
        Me.RichTextBoxV24.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV24.TabIndex = 96
        Me.RichTextBoxV24.Text = ""
        Me.RichTextBoxV24.WordWrap = False
        '
        'TabPage32
        '
        Me.TabPage32.BackColor = System.Drawing.Color.White
        Me.TabPage32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage32.Controls.Add(Me.RichTextBoxV25)
        Me.TabPage32.Location = New System.Drawing.Point(4, 28)
        Me.TabPage32.Name = "TabPage32"
        Me.TabPage32.Size = New System.Drawing.Size(603, 163)
        Me.TabPage32.TabIndex = 26
        Me.TabPage32.Text = "Протокол №2"
        '
        'RichTextBoxV25
        '
        Me.RichTextBoxV25.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV25.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV25.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV25.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV25.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV25.Name = "RichTextBoxV25"
        Me.RichTextBoxV25.ReadOnly = True
        Me.RichTextBoxV25.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV25.TabIndex = 97
        Me.RichTextBoxV25.Text = ""
        Me.RichTextBoxV25.WordWrap = False
        '
        'TabPage33
        '
        Me.TabPage33.BackColor = System.Drawing.Color.White
        Me.TabPage33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage33.Controls.Add(Me.RichTextBoxV26)
        Me.TabPage33.Location = New System.Drawing.Point(4, 28)
        Me.TabPage33.Name = "TabPage33"
        Me.TabPage33.Size = New System.Drawing.Size(603, 163)
        Me.TabPage33.TabIndex = 27
        Me.TabPage33.Text = "Протокол №3"
        '
        'RichTextBoxV26
        '
        Me.RichTextBoxV26.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV26.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV26.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV26.ForeColor = System.Drawing.Color.Red
        Me.RichTextBoxV26.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBoxV26.Name = "RichTextBoxV26"
        Me.RichTextBoxV26.ReadOnly = True
        Me.RichTextBoxV26.Size = New System.Drawing.Size(599, 65)
        Me.RichTextBoxV26.TabIndex = 98
        Me.RichTextBoxV26.Text = ""
        Me.RichTextBoxV26.WordWrap = False
        '
        'TabPage34
        '
        Me.TabPage34.BackColor = System.Drawing.Color.White
        Me.TabPage34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage34.Controls.Add(Me.RichTextBoxV27)
        Me.TabPage34.Location = New System.Drawing.Point(4, 28)
        Me.TabPage34.Name = "TabPage34"
        Me.TabPage34.Size = New System.Drawing.Size(603, 163)
        Me.TabPage34.TabIndex = 28
        Me.TabPage34.Text = "Протокол №4"
        '
        'RichTextBoxV27
        '
        Me.RichTextBoxV27.BackColor = System.Drawing.Color.White
        Me.RichTextBoxV27.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBoxV27.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBoxV27.ForeColor = System.Drawing.Color.Red
    End Sub
End Class
