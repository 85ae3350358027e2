Partial Class Form2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Dim DataGridViewCellStyle408 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle409 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle410 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle411 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle412 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle413 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle414 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle415 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle416 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle417 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle418 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle419 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle420 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle421 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle422 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle423 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle501 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle502 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle503 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle504 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle505 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle506 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle507 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle432 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1252 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1253 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1254 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle508 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle509 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle510 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle511 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1255 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1256 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1257 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1258 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1259 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1260 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridViewTextBoxColumn119.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn119.ToolTipText = "Количество через определенный участок"
        Me.DataGridViewTextBoxColumn119.Width = Form1.ALink_INTEGER
        Me.DataGridViewTextBoxColumn120.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn120.ContextMenuStrip = Me.ContextMenuStrip300
        DataGridViewCellStyle408.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn120.DefaultCellStyle = DataGridViewCellStyle408
        Me.DataGridViewTextBoxColumn120.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn120.Name = "DataGridViewTextBoxColumn120"
        Me.DataGridViewTextBoxColumn120.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn120.ToolTipText = "Наименование для объема работ"
        '
        'ContextMenuStrip300
        '
        Me.ContextMenuStrip300.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip300.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip300.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn5
        '
        DataGridViewCellStyle409.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle409.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle409.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle409.NullValue = False
        DataGridViewCellStyle409.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle409.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewCheckBoxColumn5.DefaultCellStyle = DataGridViewCellStyle409
        Me.DataGridViewCheckBoxColumn5.HeaderText = ""
        Me.DataGridViewCheckBoxColumn5.Name = "DataGridViewCheckBoxColumn5"
        Me.DataGridViewCheckBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCheckBoxColumn5.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn5.Width = 30
        '
        'DataGridViewTextBoxColumn121
        '
        DataGridViewCellStyle410.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle410.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle410.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn121.DefaultCellStyle = DataGridViewCellStyle410
        Me.DataGridViewTextBoxColumn121.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn121.Name = "DataGridViewTextBoxColumn121"
        Me.DataGridViewTextBoxColumn121.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn121.ToolTipText = "Раздел спецификации"
        Me.DataGridViewTextBoxColumn121.Width = 200
        '
        'DataGridViewImageColumn32
        '
        Me.DataGridViewImageColumn32.HeaderText = ""
        Me.DataGridViewImageColumn32.Image = CType(resources.GetObject("DataGridViewImageColumn32.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn32.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn32.Name = "DataGridViewImageColumn32"
        Me.DataGridViewImageColumn32.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn32.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn32.Width = 30
        '
        'DataGridViewImageColumn33
        '
        DataGridViewCellStyle411.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle411.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle411.NullValue = Nothing
        Me.DataGridViewImageColumn33.DefaultCellStyle = DataGridViewCellStyle411
        Me.DataGridViewImageColumn33.HeaderText = ""
        Me.DataGridViewImageColumn33.Image = CType(resources.GetObject("DataGridViewImageColumn33.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn33.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn33.Name = "DataGridViewImageColumn33"
        Me.DataGridViewImageColumn33.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn33.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn33.Width = 30
        '
        'DataGridViewTextBoxColumn122
        '
        Me.DataGridViewTextBoxColumn122.HeaderText = "Все объёмы"
        Me.DataGridViewTextBoxColumn122.Name = "DataGridViewTextBoxColumn122"
        Me.DataGridViewTextBoxColumn122.Visible = False
        '
        'DataGridViewTextBoxColumn123
        '
        Me.DataGridViewTextBoxColumn123.HeaderText = "Тип"
        Me.DataGridViewTextBoxColumn123.Name = "DataGridViewTextBoxColumn123"
        Me.DataGridViewTextBoxColumn123.Visible = False
        '
        'DataGridViewTextBoxColumn133
        '
        Me.DataGridViewTextBoxColumn133.HeaderText = "Все спецификации"
        Me.DataGridViewTextBoxColumn133.Name = "DataGridViewTextBoxColumn133"
        Me.DataGridViewTextBoxColumn133.Visible = False
        '
        'DataGridView100K
        '
        Me.DataGridView100K.AllowUserToAddRows = False
        Me.DataGridView100K.AllowUserToDeleteRows = False
        Me.DataGridView100K.AllowUserToResizeRows = False
        DataGridViewCellStyle412.BackColor = System.Drawing.Color.White
        Me.DataGridView100K.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle412
        Me.DataGridView100K.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView100K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView100K.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle413.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle413.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle413.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle413.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle413.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle413.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle413.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView100K.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle413
        Me.DataGridView100K.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView100K.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn116, Me.DataGridViewTextBoxColumn117, Me.DataGridViewCheckBoxColumn9, Me.DataGridViewTextBoxColumn124, Me.DataGridViewTextBoxColumn125, Me.DataGridViewTextBoxColumn126, Me.DataGridViewCheckBoxColumn10, Me.DataGridViewTextBoxColumn127, Me.DataGridViewTextBoxColumn128, Me.DataGridViewTextBoxColumn129, Me.DataGridViewTextBoxColumn130, Me.DataGridViewTextBoxColumn131, Me.DataGridViewTextBoxColumn132, Me.DataGridViewImageColumn30, Me.DataGridViewImageColumn31})
        DataGridViewCellStyle414.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle414.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle414.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle414.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle414.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle414.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle414.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView100K.DefaultCellStyle = DataGridViewCellStyle414
        Me.DataGridView100K.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView100K.EnableHeadersVisualStyles = False
        Me.DataGridView100K.GridColor = System.Drawing.Color.Black
        Me.DataGridView100K.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView100K.Name = "DataGridView100K"
        Me.DataGridView100K.RowHeadersVisible = False
        Me.DataGridView100K.RowHeadersWidth = 10
        DataGridViewCellStyle415.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle415.BackColor = System.Drawing.Color.White
        Me.DataGridView100K.RowsDefaultCellStyle = DataGridViewCellStyle415
        Me.DataGridView100K.Size = New System.Drawing.Size(1155, 64)
        Me.DataGridView100K.TabIndex = 118
        '
        'DataGridViewTextBoxColumn116
        '
        DataGridViewCellStyle416.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn116.DefaultCellStyle = DataGridViewCellStyle416
        Me.DataGridViewTextBoxColumn116.Frozen = True
        Me.DataGridViewTextBoxColumn116.HeaderText = "№"
        Me.DataGridViewTextBoxColumn116.Name = "DataGridViewTextBoxColumn116"
        Me.DataGridViewTextBoxColumn116.ReadOnly = True
        Me.DataGridViewTextBoxColumn116.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn116.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn116.Width = 40
        '
        'DataGridViewTextBoxColumn117
        '
        Me.DataGridViewTextBoxColumn117.ContextMenuStrip = Me.ContextMenuStrip13
        DataGridViewCellStyle417.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle417.NullValue = Nothing
        Me.DataGridViewTextBoxColumn117.DefaultCellStyle = DataGridViewCellStyle417
        Me.DataGridViewTextBoxColumn117.Frozen = True
        Me.DataGridViewTextBoxColumn117.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn117.Name = "DataGridViewTextBoxColumn117"
        Me.DataGridViewTextBoxColumn117.ReadOnly = True
        Me.DataGridViewTextBoxColumn117.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn117.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn117.Width = 250
        '
        'ContextMenuStrip13
        '
        Me.ContextMenuStrip13.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem24, Me.ToolStripMenuItem25})
        Me.ContextMenuStrip13.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip13.Size = New System.Drawing.Size(156, 48)
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Image = CType(resources.GetObject("ToolStripMenuItem24.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem24.Text = "Добавить цепь"
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Image = CType(resources.GetObject("ToolStripMenuItem25.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem25.Text = "Удалить цепь"
        '
        'DataGridViewCheckBoxColumn9
        '
        Me.DataGridViewCheckBoxColumn9.HeaderText = ""
        Me.DataGridViewCheckBoxColumn9.Name = "DataGridViewCheckBoxColumn9"
        Me.DataGridViewCheckBoxColumn9.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn9.Width = 30
        '
        'DataGridViewTextBoxColumn124
        '
        DataGridViewCellStyle418.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn124.DefaultCellStyle = DataGridViewCellStyle418
        Me.DataGridViewTextBoxColumn124.HeaderText = "N"
        Me.DataGridViewTextBoxColumn124.Name = "DataGridViewTextBoxColumn124"
        Me.DataGridViewTextBoxColumn124.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn124.ToolTipText = "Количество (для спецификации)"
        Me.DataGridViewTextBoxColumn124.Width = 60
        '
        'DataGridViewTextBoxColumn125
        '
        DataGridViewCellStyle419.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn125.DefaultCellStyle = DataGridViewCellStyle419
        Me.DataGridViewTextBoxColumn125.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn125.Name = "DataGridViewTextBoxColumn125"
        Me.DataGridViewTextBoxColumn125.ReadOnly = True
        Me.DataGridViewTextBoxColumn125.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn125.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn125.ToolTipText = "Единица измерения (для спецификации)"
        Me.DataGridViewTextBoxColumn125.Width = Form1.ALink_INTEGER
        '
        'DataGridViewTextBoxColumn126
        '
        Me.DataGridViewTextBoxColumn126.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn126.ContextMenuStrip = Me.ContextMenuStrip14
        DataGridViewCellStyle420.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn126.DefaultCellStyle = DataGridViewCellStyle420
        Me.DataGridViewTextBoxColumn126.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn126.Name = "DataGridViewTextBoxColumn126"
        Me.DataGridViewTextBoxColumn126.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn126.ToolTipText = "Наименование для объема работ"
        '
        'ContextMenuStrip14
        '
        Me.ContextMenuStrip14.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem26, Me.ToolStripMenuItem27})
        Me.ContextMenuStrip14.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip14.Size = New System.Drawing.Size(156, 48)
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Image = CType(resources.GetObject("ToolStripMenuItem26.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem26.Text = "Добавить цепь"
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Image = CType(resources.GetObject("ToolStripMenuItem27.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem27.Text = "Удалить цепь"
        '
        'DataGridViewCheckBoxColumn10
        '
        Me.DataGridViewCheckBoxColumn10.HeaderText = ""
        Me.DataGridViewCheckBoxColumn10.Name = "DataGridViewCheckBoxColumn10"
        Me.DataGridViewCheckBoxColumn10.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn10.Width = 30
        '
        'DataGridViewTextBoxColumn127
        '
        DataGridViewCellStyle421.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn127.DefaultCellStyle = DataGridViewCellStyle421
        Me.DataGridViewTextBoxColumn127.HeaderText = "N"
        Me.DataGridViewTextBoxColumn127.Name = "DataGridViewTextBoxColumn127"
        Me.DataGridViewTextBoxColumn127.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn127.ToolTipText = "Количество (для объемов работ)"
        Me.DataGridViewTextBoxColumn127.Width = 60
        '
        'DataGridViewTextBoxColumn128
        '
        Me.DataGridViewTextBoxColumn128.ContextMenuStrip = Me.ContextMenuStrip15
        Me.DataGridViewTextBoxColumn128.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn128.Name = "DataGridViewTextBoxColumn128"
        Me.DataGridViewTextBoxColumn128.ReadOnly = True
        Me.DataGridViewTextBoxColumn128.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn128.ToolTipText = "Единица измерения (для объемов работ)"
        Me.DataGridViewTextBoxColumn128.Width = Form1.ALink_INTEGER
        '
        'ContextMenuStrip15
        '
        Me.ContextMenuStrip15.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip15.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem28, Me.ToolStripMenuItem29})
        Me.ContextMenuStrip15.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip15.ShowImageMargin = False
        Me.ContextMenuStrip15.Size = New System.Drawing.Size(157, 48)
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem28.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(156, 22)
        Me.ToolStripMenuItem28.Text = "1. Выбрать все"
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem29.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(156, 22)
        Me.ToolStripMenuItem29.Text = "2. Снять выделение"
        '
        'DataGridViewTextBoxColumn129
        '
        DataGridViewCellStyle422.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn129.DefaultCellStyle = DataGridViewCellStyle422
        Me.DataGridViewTextBoxColumn129.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn129.Name = "DataGridViewTextBoxColumn129"
        Me.DataGridViewTextBoxColumn129.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn129.ToolTipText = "Раздел спецификации"
        Me.DataGridViewTextBoxColumn129.Width = 130
        '
        'DataGridViewTextBoxColumn130
        '
        Me.DataGridViewTextBoxColumn130.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn130.Name = "DataGridViewTextBoxColumn130"
        Me.DataGridViewTextBoxColumn130.Visible = False
        '
        'DataGridViewTextBoxColumn131
        '
        Me.DataGridViewTextBoxColumn131.HeaderText = "Column9"
        Me.DataGridViewTextBoxColumn131.Name = "DataGridViewTextBoxColumn131"
        Me.DataGridViewTextBoxColumn131.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn131.Visible = False
        '
        'DataGridViewTextBoxColumn132
        '
        Me.DataGridViewTextBoxColumn132.HeaderText = "Column15"
        Me.DataGridViewTextBoxColumn132.Name = "DataGridViewTextBoxColumn132"
        Me.DataGridViewTextBoxColumn132.Visible = False
        '
        'DataGridViewImageColumn30
        '
        DataGridViewCellStyle423.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle423.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle423.NullValue = Nothing
        Me.DataGridViewImageColumn30.DefaultCellStyle = DataGridViewCellStyle423
        Me.DataGridViewImageColumn30.HeaderText = ""
        Me.DataGridViewImageColumn30.Image = CType(resources.GetObject("DataGridViewImageColumn30.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn30.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn30.Name = "DataGridViewImageColumn30"
        Me.DataGridViewImageColumn30.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn30.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn30.Width = 30
        '
        'DataGridViewImageColumn31
        '
        Me.DataGridViewImageColumn31.HeaderText = ""
        Me.DataGridViewImageColumn31.Image = CType(resources.GetObject("DataGridViewImageColumn31.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn31.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn31.Name = "DataGridViewImageColumn31"
        Me.DataGridViewImageColumn31.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn31.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn31.Width = 30
        '
        'PictureBox72
        '
        Me.PictureBox72.BackColor = System.Drawing.Color.White
        Me.PictureBox72.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox72.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox72.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox72.Name = "PictureBox72"
        Me.PictureBox72.Size = New System.Drawing.Size(92, 96)
        Me.PictureBox72.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox72.TabIndex = 16
        Me.PictureBox72.TabStop = False
        '
        'ToolStrip15
        '
        Me.ToolStrip15.AutoSize = False
        Me.ToolStrip15.BackColor = System.Drawing.Color.Green
        Me.ToolStrip15.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip15.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton52, Me.ToolStripSeparator33, Me.ToolStripButton60, Me.ToolStripComboBox3, Me.ToolStripSeparator34, Me.ToolStripButton61, Me.ToolStripSeparator35, Me.ToolStripButton63})
        Me.ToolStrip15.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip15.Name = "ToolStrip15"
        Me.ToolStrip15.Size = New System.Drawing.Size(1159, 30)
        Me.ToolStrip15.TabIndex = 11
        Me.ToolStrip15.Text = "ToolStrip15"
        '
        'ToolStripButton52
        '
        Me.ToolStripButton52.AutoSize = False
        Me.ToolStripButton52.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton52.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton52.Image = CType(resources.GetObject("ToolStripButton52.Image"), System.Drawing.Image)
        Me.ToolStripButton52.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton52.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.ToolStripButton52.Name = "ToolStripButton52"
        Me.ToolStripButton52.Size = New System.Drawing.Size(101, 23)
        Me.ToolStripButton52.Text = "ПРИМЕНИТЬ"
        Me.ToolStripButton52.ToolTipText = "ПРИМЕНИТЬ/СОХРАНИТЬ изменения"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Margin = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton60
        '
        Me.ToolStripButton60.AutoSize = False
        Me.ToolStripButton60.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton60.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton60.Image = CType(resources.GetObject("ToolStripButton60.Image"), System.Drawing.Image)
        Me.ToolStripButton60.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton60.Name = "ToolStripButton60"
        Me.ToolStripButton60.Size = New System.Drawing.Size(79, 23)
        Me.ToolStripButton60.Text = "ЗАКРЫТЬ"
        '
        'ToolStripComboBox3
        '
        Me.ToolStripComboBox3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripComboBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ToolStripComboBox3.ForeColor = System.Drawing.Color.Black
        Me.ToolStripComboBox3.Items.AddRange(New Object() {"Спецификация и фото", "Только спецификация", "Только фото"})
        Me.ToolStripComboBox3.Margin = New System.Windows.Forms.Padding(1, 0, 5, 0)
        Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
        Me.ToolStripComboBox3.Size = New System.Drawing.Size(150, 30)
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripSeparator34.Margin = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton61
        '
        Me.ToolStripButton61.AutoSize = False
        Me.ToolStripButton61.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton61.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton61.Image = CType(resources.GetObject("ToolStripButton61.Image"), System.Drawing.Image)
        Me.ToolStripButton61.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton61.Name = "ToolStripButton61"
        Me.ToolStripButton61.Size = New System.Drawing.Size(79, 23)
        Me.ToolStripButton61.Text = "ВЕРНУТЬ"
        Me.ToolStripButton61.ToolTipText = "ВЕРНУТЬ в первоначальное состояние"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripSeparator35.Margin = New System.Windows.Forms.Padding(2, 0, 4, 0)
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton63
        '
        Me.ToolStripButton63.AutoSize = False
        Me.ToolStripButton63.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton63.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton63.Image = CType(resources.GetObject("ToolStripButton63.Image"), System.Drawing.Image)
        Me.ToolStripButton63.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton63.Name = "ToolStripButton63"
        Me.ToolStripButton63.Size = New System.Drawing.Size(140, 23)
        Me.ToolStripButton63.Text = "Добавить позицию"
        Me.ToolStripButton63.ToolTipText = "Добавить позицию в спецификацию"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.Green
        Me.TabPage6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage6.Controls.Add(Me.DataGridView500)
        Me.TabPage6.Controls.Add(Me.DataGridView5)
        Me.TabPage6.Controls.Add(Me.GroupBox8)
        Me.TabPage6.Controls.Add(Me.ToolStrip4)
        Me.TabPage6.Location = New System.Drawing.Point(4, 28)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(1175, 581)
        Me.TabPage6.TabIndex = 1
        Me.TabPage6.Text = "Общая спецификация"
        '
        'DataGridView500
        '
        Me.DataGridView500.AllowUserToAddRows = False
        Me.DataGridView500.AllowUserToDeleteRows = False
        Me.DataGridView500.AllowUserToResizeRows = False
        Me.DataGridView500.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView500.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView500.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DataGridView500.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle501.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle501.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle501.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle501.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle501.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle501.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle501.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView500.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle501
        Me.DataGridView500.ColumnHeadersHeight = 25
        Me.DataGridView500.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView500.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn139, Me.DataGridViewTextBoxColumn140, Me.DataGridViewTextBoxColumn141, Me.DataGridViewTextBoxColumn142, Me.DataGridViewTextBoxColumn143, Me.DataGridViewTextBoxColumn144, Me.DataGridViewTextBoxColumn145, Me.DataGridViewTextBoxColumn146, Me.DataGridViewImageColumn35, Me.DataGridViewTextBoxColumn147, Me.DataGridViewTextBoxColumn148, Me.DataGridViewImageColumn36, Me.DataGridViewImageColumn37})
        DataGridViewCellStyle502.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle502.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle502.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle502.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle502.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle502.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle502.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView500.DefaultCellStyle = DataGridViewCellStyle502
        Me.DataGridView500.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView500.EnableHeadersVisualStyles = False
        Me.DataGridView500.GridColor = System.Drawing.Color.Black
        Me.DataGridView500.Location = New System.Drawing.Point(0, 30)
        Me.DataGridView500.Name = "DataGridView500"
        Me.DataGridView500.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle503.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle503.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle503.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle503.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle503.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle503.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle503.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView500.RowHeadersDefaultCellStyle = DataGridViewCellStyle503
        Me.DataGridView500.RowHeadersWidth = 30
        Me.DataGridView500.Size = New System.Drawing.Size(1171, 467)
        Me.DataGridView500.TabIndex = 22
        Me.DataGridView500.Visible = False
        '
        'DataGridViewTextBoxColumn139
        '
        Me.DataGridViewTextBoxColumn139.ContextMenuStrip = Me.ContextMenuStrip90
        DataGridViewCellStyle504.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle504.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle504.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn139.DefaultCellStyle = DataGridViewCellStyle504
        Me.DataGridViewTextBoxColumn139.Frozen = True
        Me.DataGridViewTextBoxColumn139.HeaderText = "№"
        Me.DataGridViewTextBoxColumn139.Name = "DataGridViewTextBoxColumn139"
        Me.DataGridViewTextBoxColumn139.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn139.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn139.ToolTipText = "Номер позиции"
        Me.DataGridViewTextBoxColumn139.Width = 50
        '
        'ContextMenuStrip90
        '
        Me.ContextMenuStrip90.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ContextMenuStrip90.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem53, Me.ToolStripMenuItem54, Me.ToolStripMenuItem55})
        Me.ContextMenuStrip90.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.ContextMenuStrip90.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip90.ShowImageMargin = False
        Me.ContextMenuStrip90.Size = New System.Drawing.Size(193, Form1.ALink_INTEGER)
        '
        'ToolStripMenuItem53
        '
        Me.ToolStripMenuItem53.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem53.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem53.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        Me.ToolStripMenuItem53.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem53.Text = "1. Сквозная нумерация"
        Me.ToolStripMenuItem53.ToolTipText = "Заменить"
        '
        'ToolStripMenuItem54
        '
        Me.ToolStripMenuItem54.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem54.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem54.Name = "ToolStripMenuItem54"
        Me.ToolStripMenuItem54.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem54.Text = "2. Нумерация разделов"
        '
        'ToolStripMenuItem55
        '
        Me.ToolStripMenuItem55.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem55.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem55.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem55.Name = "ToolStripMenuItem55"
        Me.ToolStripMenuItem55.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem55.Text = "3. Нумерация категорий"
        '
        'DataGridViewTextBoxColumn140
        '
        Me.DataGridViewTextBoxColumn140.ContextMenuStrip = Me.ContextMenuStrip100
        DataGridViewCellStyle505.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle505.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle505.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn140.DefaultCellStyle = DataGridViewCellStyle505
        Me.DataGridViewTextBoxColumn140.Frozen = True
        Me.DataGridViewTextBoxColumn140.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn140.Name = "DataGridViewTextBoxColumn140"
        Me.DataGridViewTextBoxColumn140.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn140.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn140.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn140.Width = 350
        '
        'ContextMenuStrip100
        '
        Me.ContextMenuStrip100.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContextMenuStrip100.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ContextMenuStrip100.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip100.ShowImageMargin = False
        Me.ContextMenuStrip100.Size = New System.Drawing.Size(36, 4)
        '
        'DataGridViewTextBoxColumn141
        '
        Me.DataGridViewTextBoxColumn141.ContextMenuStrip = Me.ContextMenuStrip100
        DataGridViewCellStyle506.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle506.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle506.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn141.DefaultCellStyle = DataGridViewCellStyle506
        Me.DataGridViewTextBoxColumn141.Frozen = True
        Me.DataGridViewTextBoxColumn141.HeaderText = "Марка"
        Me.DataGridViewTextBoxColumn141.Name = "DataGridViewTextBoxColumn141"
        Me.DataGridViewTextBoxColumn141.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn141.ToolTipText = "Марка позиции"
        '
        'DataGridViewTextBoxColumn142
        '
        DataGridViewCellStyle507.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle507.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle507.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn142.DefaultCellStyle = DataGridViewCellStyle507
        Me.DataGridViewTextBoxColumn142.Frozen = True
        Me.DataGridViewTextBoxColumn142.HeaderText = "Изготовитель"
        Me.DataGridViewTextBoxColumn142.Name = "DataGridViewTextBoxColumn142"
        Me.DataGridViewTextBoxColumn142.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn142.ToolTipText = "Завод изготовитель"
        Me.DataGridViewTextBoxColumn142.Width = 150
        '
        'DataGridViewTextBoxColumn143
        '
        DataGridViewCellStyle432.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle432.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle432.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn143.DefaultCellStyle = DataGridViewCellStyle432
        Me.DataGridViewTextBoxColumn143.Frozen = True
        Me.DataGridViewTextBoxColumn143.HeaderText = "Ед. изм."
        Me.DataGridViewTextBoxColumn143.Name = "DataGridViewTextBoxColumn143"
        Me.DataGridViewTextBoxColumn143.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn143.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn143.Width = 80
        '
        'DataGridViewTextBoxColumn144
        '
        DataGridViewCellStyle1252.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1252.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1252.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn144.DefaultCellStyle = DataGridViewCellStyle1252
        Me.DataGridViewTextBoxColumn144.Frozen = True
        Me.DataGridViewTextBoxColumn144.HeaderText = "Кол-во"
        Me.DataGridViewTextBoxColumn144.Name = "DataGridViewTextBoxColumn144"
        Me.DataGridViewTextBoxColumn144.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn144.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn144.Width = Form1.ALink_INTEGER
        '
        'DataGridViewTextBoxColumn145
        '
        DataGridViewCellStyle1253.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1253.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1253.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn145.DefaultCellStyle = DataGridViewCellStyle1253
        Me.DataGridViewTextBoxColumn145.Frozen = True
        Me.DataGridViewTextBoxColumn145.HeaderText = "Масса ед., кг"
        Me.DataGridViewTextBoxColumn145.Name = "DataGridViewTextBoxColumn145"
        Me.DataGridViewTextBoxColumn145.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn145.Visible = False
        Me.DataGridViewTextBoxColumn145.Width = 110
        '
        'DataGridViewTextBoxColumn146
        '
        DataGridViewCellStyle1254.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1254.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1254.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn146.DefaultCellStyle = DataGridViewCellStyle1254
        Me.DataGridViewTextBoxColumn146.HeaderText = "Примечание"
        Me.DataGridViewTextBoxColumn146.Name = "DataGridViewTextBoxColumn146"
        Me.DataGridViewTextBoxColumn146.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn146.Visible = False
        Me.DataGridViewTextBoxColumn146.Width = 120
        '
        'DataGridViewImageColumn35
        '
        Me.DataGridViewImageColumn35.Frozen = True
        Me.DataGridViewImageColumn35.HeaderText = ""
        Me.DataGridViewImageColumn35.Image = CType(resources.GetObject("DataGridViewImageColumn35.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn35.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn35.Name = "DataGridViewImageColumn35"
        Me.DataGridViewImageColumn35.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn35.ToolTipText = "Информация позиции"
        Me.DataGridViewImageColumn35.Width = 30
        '
        'DataGridViewTextBoxColumn147
        '
        Me.DataGridViewTextBoxColumn147.HeaderText = "Код продукции/Артикул"
        Me.DataGridViewTextBoxColumn147.Name = "DataGridViewTextBoxColumn147"
        Me.DataGridViewTextBoxColumn147.Visible = False
        '
        'DataGridViewTextBoxColumn148
        '
        Me.DataGridViewTextBoxColumn148.HeaderText = "Сборочный узел"
        Me.DataGridViewTextBoxColumn148.Name = "DataGridViewTextBoxColumn148"
        Me.DataGridViewTextBoxColumn148.Visible = False
        '
        'DataGridViewImageColumn36
        '
        Me.DataGridViewImageColumn36.Frozen = True
        Me.DataGridViewImageColumn36.HeaderText = ""
        Me.DataGridViewImageColumn36.Image = CType(resources.GetObject("DataGridViewImageColumn36.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn36.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn36.Name = "DataGridViewImageColumn36"
        Me.DataGridViewImageColumn36.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn36.ToolTipText = "Разбить узел"
        Me.DataGridViewImageColumn36.Visible = False
        Me.DataGridViewImageColumn36.Width = 30
        '
        'DataGridViewImageColumn37
        '
        Me.DataGridViewImageColumn37.DividerWidth = 1
        Me.DataGridViewImageColumn37.Frozen = True
        Me.DataGridViewImageColumn37.HeaderText = ""
        Me.DataGridViewImageColumn37.Image = CType(resources.GetObject("DataGridViewImageColumn37.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn37.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn37.Name = "DataGridViewImageColumn37"
        Me.DataGridViewImageColumn37.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn37.ToolTipText = "Удалить строку/раздел/категорию"
        Me.DataGridViewImageColumn37.Width = 30
        '
        'DataGridView5
        '
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.AllowUserToDeleteRows = False
        Me.DataGridView5.AllowUserToResizeRows = False
        Me.DataGridView5.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView5.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DataGridView5.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle508.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle508.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle508.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle508.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle508.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle508.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle508.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView5.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle508
        Me.DataGridView5.ColumnHeadersHeight = 25
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.Column17, Me.Column13, Me.Column14, Me.DataGridViewTextBoxColumn11, Me.Column15, Me.Column16, Me.DataGridViewImageColumn4, Me.Column49, Me.Column50, Me.Column51, Me.Column70, Me.Column71})
        DataGridViewCellStyle509.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle509.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle509.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle509.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle509.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle509.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle509.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView5.DefaultCellStyle = DataGridViewCellStyle509
        Me.DataGridView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView5.EnableHeadersVisualStyles = False
        Me.DataGridView5.GridColor = System.Drawing.Color.Black
        Me.DataGridView5.Location = New System.Drawing.Point(0, 30)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.RowHeadersVisible = False
        Me.DataGridView5.RowHeadersWidth = 10
        Me.DataGridView5.Size = New System.Drawing.Size(1171, 467)
        Me.DataGridView5.TabIndex = 19
        Me.DataGridView5.Visible = False
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.ContextMenuStrip = Me.ContextMenuStrip19
        DataGridViewCellStyle510.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle510.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle510.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle510
        Me.DataGridViewTextBoxColumn9.HeaderText = "№"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Номер позиции"
        Me.DataGridViewTextBoxColumn9.Width = 50
        '
        'ContextMenuStrip19
        '
        Me.ContextMenuStrip19.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ContextMenuStrip19.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem48, Me.ToolStripMenuItem49, Me.ToolStripMenuItem50})
        Me.ContextMenuStrip19.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.ContextMenuStrip19.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip19.ShowImageMargin = False
        Me.ContextMenuStrip19.Size = New System.Drawing.Size(193, Form1.ALink_INTEGER)
        '
        'ToolStripMenuItem48
        '
        Me.ToolStripMenuItem48.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem48.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem48.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem48.Name = "ToolStripMenuItem48"
        Me.ToolStripMenuItem48.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem48.Text = "1. Сквозная нумерация"
        Me.ToolStripMenuItem48.ToolTipText = "Заменить"
        '
        'ToolStripMenuItem49
        '
        Me.ToolStripMenuItem49.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem49.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem49.Name = "ToolStripMenuItem49"
        Me.ToolStripMenuItem49.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem49.Text = "2. Нумерация разделов"
        '
        'ToolStripMenuItem50
        '
        Me.ToolStripMenuItem50.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem50.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem50.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem50.Name = "ToolStripMenuItem50"
        Me.ToolStripMenuItem50.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem50.Text = "3. Нумерация категорий"
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.ContextMenuStrip = Me.ContextMenuStrip11
        DataGridViewCellStyle511.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle511.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle511.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle511
        Me.DataGridViewTextBoxColumn10.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn10.Width = 415
        '
        'ContextMenuStrip11
        '
        Me.ContextMenuStrip11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContextMenuStrip11.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ContextMenuStrip11.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip11.ShowImageMargin = False
        Me.ContextMenuStrip11.Size = New System.Drawing.Size(36, 4)
        '
        'Column17
        '
        Me.Column17.ContextMenuStrip = Me.ContextMenuStrip11
        DataGridViewCellStyle1255.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1255.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1255.ForeColor = System.Drawing.Color.Black
        Me.Column17.DefaultCellStyle = DataGridViewCellStyle1255
        Me.Column17.HeaderText = "Марка"
        Me.Column17.Name = "Column17"
        Me.Column17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column17.ToolTipText = "Марка позиции"
        '
        'Column13
        '
        DataGridViewCellStyle1256.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1256.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1256.ForeColor = System.Drawing.Color.Black
        Me.Column13.DefaultCellStyle = DataGridViewCellStyle1256
        Me.Column13.HeaderText = "Изготовитель"
        Me.Column13.Name = "Column13"
        Me.Column13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column13.ToolTipText = "Завод изготовитель"
        Me.Column13.Width = 150
        '
        'Column14
        '
        DataGridViewCellStyle1257.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1257.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1257.ForeColor = System.Drawing.Color.Black
        Me.Column14.DefaultCellStyle = DataGridViewCellStyle1257
        Me.Column14.HeaderText = "Ед. изм."
        Me.Column14.Name = "Column14"
        Me.Column14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column14.ToolTipText = "Единица измерения"
        Me.Column14.Width = 80
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle1258.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1258.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1258.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle1258
        Me.DataGridViewTextBoxColumn11.HeaderText = "Количество"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn11.Width = 110
        '
        'Column15
        '
        DataGridViewCellStyle1259.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1259.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1259.ForeColor = System.Drawing.Color.Black
        Me.Column15.DefaultCellStyle = DataGridViewCellStyle1259
        Me.Column15.HeaderText = "Масса ед., кг"
        Me.Column15.Name = "Column15"
        Me.Column15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column15.Width = 120
        '
        'Column16
        '
        DataGridViewCellStyle1260.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1260.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1260.ForeColor = System.Drawing.Color.Black
        Me.Column16.DefaultCellStyle = DataGridViewCellStyle1260
        Me.Column16.HeaderText = "Примечание"
        Me.Column16.Name = "Column16"
        Me.Column16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column16.Width = 120
        '
        'DataGridViewImageColumn4
        '
        Me.DataGridViewImageColumn4.HeaderText = ""
        Me.DataGridViewImageColumn4.Image = CType(resources.GetObject("DataGridViewImageColumn4.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        Me.DataGridViewImageColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn4.ToolTipText = "Инфориация позиции"
        Me.DataGridViewImageColumn4.Width = 30
        '
        'Column49
        '
        Me.Column49.HeaderText = "Артикул/Код"
        Me.Column49.Name = "Column49"
        Me.Column49.Visible = False
        '
        'Column50
        '
        Me.Column50.HeaderText = "Сборочный узел"
        Me.Column50.Name = "Column50"
        Me.Column50.Visible = False
        '
        'Column51
        '
        Me.Column51.HeaderText = ""
        Me.Column51.Image = CType(resources.GetObject("Column51.Image"), System.Drawing.Image)
        Me.Column51.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column51.Name = "Column51"
        Me.Column51.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column51.ToolTipText = "Разбить узел"
        Me.Column51.Visible = False
        Me.Column51.Width = 30
        '
        'Column70
        '
        Me.Column70.HeaderText = "Аналоги для КЛ"
        Me.Column70.Name = "Column70"
        Me.Column70.Visible = False
        '
        'Column71
        '
        Me.Column71.HeaderText = ""
        Me.Column71.Image = CType(resources.GetObject("Column71.Image"), System.Drawing.Image)
        Me.Column71.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column71.Name = "Column71"
        Me.Column71.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column71.ToolTipText = "Удалить строку/раздел/категорию"
        Me.Column71.Width = 30
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Green
        Me.GroupBox8.Controls.Add(Me.TextBox16)
        Me.GroupBox8.Controls.Add(Me.RichTextBox2)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox8.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox8.ForeColor = System.Drawing.Color.White
        Me.GroupBox8.Location = New System.Drawing.Point(0, 497)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.GroupBox8.Size = New System.Drawing.Size(1171, 80)
        Me.GroupBox8.TabIndex = 18
        Me.GroupBox8.TabStop = False
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.Color.White
        Me.TextBox16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox16.Font = New System.Drawing.Font("Times New Roman", 24.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox16.ForeColor = System.Drawing.Color.Red
        Me.TextBox16.Location = New System.Drawing.Point(10, 19)
        Me.TextBox16.Multiline = True
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.ReadOnly = True
        Me.TextBox16.Size = New System.Drawing.Size(1151, 51)
        Me.TextBox16.TabIndex = 1
        Me.TextBox16.Text = "ДАННАЯ СПЕЦИФИКАЦИЯ ЯВЛЯЕТСЯ УСЛОВНОЙ!!!"
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RichTextBox2
        '
        Me.RichTextBox2.BackColor = System.Drawing.Color.White
        Me.RichTextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox2.Location = New System.Drawing.Point(10, 19)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(1151, 51)
        Me.RichTextBox2.TabIndex = 0
        Me.RichTextBox2.Text = ""
        '
        'ToolStrip4
        '
        Me.ToolStrip4.AutoSize = False
        Me.ToolStrip4.BackColor = System.Drawing.Color.Green
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton62, Me.ToolStripSeparator36, Me.ToolStripButton13, Me.ToolStripSeparator41, Me.ToolStripButton72, Me.ToolStripSeparator5, Me.ToolStripButton12, Me.ToolStripButton14, Me.ToolStripButton15, Me.ToolStripButton16, Me.ToolStripButton64, Me.ToolStripSeparator6, Me.ToolStripButton40, Me.ToolStripSeparator23})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(1171, 30)
        Me.ToolStrip4.TabIndex = 17
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripButton62
        '
        Me.ToolStripButton62.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton62.Image = CType(resources.GetObject("ToolStripButton62.Image"), System.Drawing.Image)
        Me.ToolStripButton62.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton62.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton62.Name = "ToolStripButton62"
        Me.ToolStripButton62.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton62.Text = "Настройки"
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.AutoSize = False
        Me.ToolStripButton13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton13.Image = CType(resources.GetObject("ToolStripButton13.Image"), System.Drawing.Image)
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton13.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(150, 23)
        Me.ToolStripButton13.Text = "Общая спецификация"
        Me.ToolStripButton13.ToolTipText = "Сформировать общую спецификацию"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Margin = New System.Windows.Forms.Padding(2, 0, 3, 0)
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton72
        '
        Me.ToolStripButton72.AutoSize = False
        Me.ToolStripButton72.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton72.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton72.Image = CType(resources.GetObject("ToolStripButton72.Image"), System.Drawing.Image)
        Me.ToolStripButton72.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton72.Margin = New System.Windows.Forms.Padding(1, 1, 0, 2)
        Me.ToolStripButton72.Name = "ToolStripButton72"
        Me.ToolStripButton72.Size = New System.Drawing.Size(180, 23)
        Me.ToolStripButton72.Text = "Поопорная спецификация"
        Me.ToolStripButton72.ToolTipText = "Сформировать поопорную спецификацию"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.AutoSize = False
        Me.ToolStripButton12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"), System.Drawing.Image)
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(53, 23)
        Me.ToolStripButton12.Text = "Вниз"
        Me.ToolStripButton12.ToolTipText = "Опустить строку вниз"
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.AutoSize = False
        Me.ToolStripButton14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(58, 23)
        Me.ToolStripButton14.Text = "Вверх"
        Me.ToolStripButton14.ToolTipText = "Поднять строку вверх"
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.AutoSize = False
        Me.ToolStripButton15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton15.Image = CType(resources.GetObject("ToolStripButton15.Image"), System.Drawing.Image)
        Me.ToolStripButton15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Size = New System.Drawing.Size(71, 23)
        Me.ToolStripButton15.Text = "Удалить"
        Me.ToolStripButton15.ToolTipText = "Удалить строку"
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.AutoSize = False
        Me.ToolStripButton16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton16.Image = CType(resources.GetObject("ToolStripButton16.Image"), System.Drawing.Image)
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(79, 23)
    End Sub

End Class
