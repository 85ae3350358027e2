Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports DocumentFormat.OpenXml.Drawing
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports A = DocumentFormat.OpenXml.Drawing
Imports DW = DocumentFormat.OpenXml.Drawing.Wordprocessing
Imports PIC = DocumentFormat.OpenXml.Drawing.Pictures
Imports iTextSharp.text.html

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    'Ниже дизайнерский код, не вникаем
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Form2))
        Dim DataGridViewCellStyle232 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle233 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle234 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle235 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle236 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle237 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle238 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle239 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle240 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle241 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle242 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle243 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle244 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle245 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle246 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle247 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle248 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle249 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle250 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle251 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle252 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle253 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle254 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle255 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle256 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle257 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle258 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle259 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle260 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle261 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle262 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle263 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle264 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle265 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label21, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Button25, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(5, 19)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel3.TabIndex = 72
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label21.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label21.Location = New System.Drawing.Point(1, 1)
        Me.Label21.Margin = New System.Windows.Forms.Padding(1)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(144, 28)
        Me.Label21.TabIndex = 24
        Me.Label21.Text = "1. Типовой проект:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button25
        '
        Me.Button25.BackgroundImage = CType(resources.GetObject("Button25.BackgroundImage"), System.Drawing.Image)
        Me.Button25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button25.Location = New System.Drawing.Point(241, 1)
        Me.Button25.Margin = New System.Windows.Forms.Padding(1)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(28, 28)
        Me.Button25.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.Button25, "Добавить опоры")
        Me.Button25.UseVisualStyleBackColor = True
        Me.Button25.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.Green
        Me.GroupBox10.Controls.Add(Me.Button5)
        Me.GroupBox10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox10.ForeColor = System.Drawing.Color.Green
        Me.GroupBox10.Location = New System.Drawing.Point(5, 569)
        Me.GroupBox10.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Padding = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.GroupBox10.Size = New System.Drawing.Size(270, 69)
        Me.GroupBox10.TabIndex = 52
        Me.GroupBox10.TabStop = False
        '
        'Button5
        '
        Me.Button5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button5.BackColor = System.Drawing.Color.Yellow
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button5.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(10, 22)
        Me.Button5.Margin = New System.Windows.Forms.Padding(10)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(250, 35)
        Me.Button5.TabIndex = 46
        Me.Button5.Text = "РАСЧЕТ"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.Green
        Me.TabPage7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage7.Controls.Add(Me.TabControl3)
        Me.TabPage7.Controls.Add(Me.GroupBox9)
        Me.TabPage7.Location = New System.Drawing.Point(4, 28)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(5, 3, 5, 5)
        Me.TabPage7.Size = New System.Drawing.Size(1476, 650)
        Me.TabPage7.TabIndex = 4
        Me.TabPage7.Text = "Итоговая спецификация"
        '
        'TabControl3
        '
        Me.TabControl3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Controls.Add(Me.TabPage24)
        Me.TabControl3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabControl3.Location = New System.Drawing.Point(229, 3)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(1239, 638)
        Me.TabControl3.TabIndex = 18
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.Green
        Me.TabPage8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage8.Controls.Add(Me.SplitContainer6)
        Me.TabPage8.Location = New System.Drawing.Point(4, 28)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(1231, 606)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "Исходные данные"
        '
        'SplitContainer6
        '
        Me.SplitContainer6.BackColor = System.Drawing.Color.White
        Me.SplitContainer6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Name = "SplitContainer6"
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer6.Panel1.Controls.Add(Me.SplitContainer7)
        Me.SplitContainer6.Panel1MinSize = 330
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer6.Panel2.Controls.Add(Me.TabControl7)
        Me.SplitContainer6.Panel2MinSize = 300
        Me.SplitContainer6.Size = New System.Drawing.Size(1227, 602)
        Me.SplitContainer6.SplitterDistance = 700
        Me.SplitContainer6.SplitterWidth = 3
        Me.SplitContainer6.TabIndex = 5
        '
        'SplitContainer7
        '
        Me.SplitContainer7.BackColor = System.Drawing.Color.White
        Me.SplitContainer7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer7.ForeColor = System.Drawing.Color.Black
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer7.Panel1.Controls.Add(Me.SplitContainer8)
        Me.SplitContainer7.Panel1MinSize = 30
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer7.Panel2.Controls.Add(Me.DataGridView10)
        Me.SplitContainer7.Panel2.Controls.Add(Me.ToolStrip9)
        Me.SplitContainer7.Size = New System.Drawing.Size(700, 602)
        Me.SplitContainer7.SplitterDistance = 484
        Me.SplitContainer7.SplitterWidth = 3
        Me.SplitContainer7.TabIndex = 6
        '
        'SplitContainer8
        '
        Me.SplitContainer8.BackColor = System.Drawing.Color.White
        Me.SplitContainer8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer8.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer8.Name = "SplitContainer8"
        '
        'SplitContainer8.Panel1
        '
        Me.SplitContainer8.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer8.Panel1.Controls.Add(Me.DataGridView101)
        Me.SplitContainer8.Panel1.Controls.Add(Me.TextBox17)
        Me.SplitContainer8.Panel1.Controls.Add(Me.DataGridView201)
        Me.SplitContainer8.Panel1MinSize = 200
        '
        'SplitContainer8.Panel2
        '
        Me.SplitContainer8.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer8.Panel2.Controls.Add(Me.DataGridView100)
        Me.SplitContainer8.Panel2.Controls.Add(Me.DataGridView200)
        Me.SplitContainer8.Panel2.Controls.Add(Me.TextBox23)
        Me.SplitContainer8.Panel2MinSize = 200
        Me.SplitContainer8.Size = New System.Drawing.Size(700, 484)
        Me.SplitContainer8.SplitterDistance = 350
        Me.SplitContainer8.SplitterWidth = 3
        Me.SplitContainer8.TabIndex = 6
        '
        'DataGridView101
        '
        Me.DataGridView101.AllowUserToAddRows = False
        Me.DataGridView101.AllowUserToDeleteRows = False
        Me.DataGridView101.AllowUserToResizeRows = False
        Me.DataGridView101.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView101.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView101.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle232.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle232.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle232.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle232.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle232.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle232.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle232.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView101.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle232
        Me.DataGridView101.ColumnHeadersHeight = 25
        Me.DataGridView101.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView101.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewImageColumn8, Me.Column30, Me.Column55})
        DataGridViewCellStyle233.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle233.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle233.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle233.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle233.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle233.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle233.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView101.DefaultCellStyle = DataGridViewCellStyle233
        Me.DataGridView101.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView101.EnableHeadersVisualStyles = False
        Me.DataGridView101.GridColor = System.Drawing.Color.Black
        Me.DataGridView101.Location = New System.Drawing.Point(0, 26)
        Me.DataGridView101.Name = "DataGridView101"
        Me.DataGridView101.RowHeadersVisible = False
        Me.DataGridView101.RowHeadersWidth = 10
        Me.DataGridView101.Size = New System.Drawing.Size(346, 454)
        Me.DataGridView101.TabIndex = 19
        '
        'DataGridViewCheckBoxColumn1
        '
        DataGridViewCellStyle234.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle234.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle234.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle234.NullValue = False
        Me.DataGridViewCheckBoxColumn1.DefaultCellStyle = DataGridViewCellStyle234
        Me.DataGridViewCheckBoxColumn1.HeaderText = ""
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCheckBoxColumn1.ToolTipText = "Выбор"
        Me.DataGridViewCheckBoxColumn1.Width = 30
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle235.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle235.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle235.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle235
        Me.DataGridViewTextBoxColumn18.HeaderText = "Марка"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn18.ToolTipText = "Марка провода/кабеля"
        '
        'DataGridViewTextBoxColumn19
        '
        DataGridViewCellStyle236.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle236.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle236.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle236.NullValue = Nothing
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle236
        Me.DataGridViewTextBoxColumn19.HeaderText = "Длина, м"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn19.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn19.ToolTipText = "Длина участка трассы, м"
        Me.DataGridViewTextBoxColumn19.Width = 80
        '
        'DataGridViewImageColumn8
        '
        Me.DataGridViewImageColumn8.HeaderText = ""
        Me.DataGridViewImageColumn8.Image = CType(resources.GetObject("DataGridViewImageColumn8.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn8.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn8.Name = "DataGridViewImageColumn8"
        Me.DataGridViewImageColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn8.ToolTipText = "Информация"
        Me.DataGridViewImageColumn8.Width = 30
        '
        'Column30
        '
        Me.Column30.HeaderText = "Изготовитель"
        Me.Column30.Name = "Column30"
        Me.Column30.Visible = False
        '
        'Column55
        '
        Me.Column55.HeaderText = "Количкство проводов"
        Me.Column55.Name = "Column55"
        Me.Column55.Visible = False
        '
        'TextBox17
        '
        Me.TextBox17.BackColor = System.Drawing.Color.Green
        Me.TextBox17.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox17.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox17.ForeColor = System.Drawing.Color.White
        Me.TextBox17.Location = New System.Drawing.Point(0, 0)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.ReadOnly = True
        Me.TextBox17.Size = New System.Drawing.Size(346, 26)
        Me.TextBox17.TabIndex = 5
        Me.TextBox17.Text = "Провод/кабель"
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataGridView201
        '
        Me.DataGridView201.AllowUserToAddRows = False
        Me.DataGridView201.AllowUserToDeleteRows = False
        Me.DataGridView201.AllowUserToResizeRows = False
        Me.DataGridView201.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView201.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView201.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle237.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle237.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle237.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle237.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle237.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle237.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle237.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView201.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle237
        Me.DataGridView201.ColumnHeadersHeight = 25
        Me.DataGridView201.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView201.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn2, Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn35, Me.DataGridViewImageColumn13, Me.DataGridViewTextBoxColumn22})
        DataGridViewCellStyle238.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle238.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle238.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle238.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle238.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle238.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle238.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView201.DefaultCellStyle = DataGridViewCellStyle238
        Me.DataGridView201.EnableHeadersVisualStyles = False
        Me.DataGridView201.GridColor = System.Drawing.Color.Black
        Me.DataGridView201.Location = New System.Drawing.Point(70, 120)
        Me.DataGridView201.Name = "DataGridView201"
        Me.DataGridView201.RowHeadersVisible = False
        Me.DataGridView201.RowHeadersWidth = 10
        Me.DataGridView201.Size = New System.Drawing.Size(198, 163)
        Me.DataGridView201.TabIndex = 20
        Me.DataGridView201.Visible = False
        '
        'DataGridViewCheckBoxColumn2
        '
        DataGridViewCellStyle239.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle239.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle239.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle239.NullValue = False
        Me.DataGridViewCheckBoxColumn2.DefaultCellStyle = DataGridViewCellStyle239
        Me.DataGridViewCheckBoxColumn2.HeaderText = ""
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCheckBoxColumn2.ToolTipText = "Выбор"
        Me.DataGridViewCheckBoxColumn2.Width = 30
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle240.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle240.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle240.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn34.DefaultCellStyle = DataGridViewCellStyle240
        Me.DataGridViewTextBoxColumn34.HeaderText = "Марка"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn34.ToolTipText = "Марка провода/кабеля"
        '
        'DataGridViewTextBoxColumn35
        '
        DataGridViewCellStyle241.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle241.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle241.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle241.NullValue = Nothing
        Me.DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle241
        Me.DataGridViewTextBoxColumn35.HeaderText = "Длина, м"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.ReadOnly = True
        Me.DataGridViewTextBoxColumn35.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn35.ToolTipText = "Длина участка трассы, м"
        Me.DataGridViewTextBoxColumn35.Width = 80
        '
        'DataGridViewImageColumn13
        '
        Me.DataGridViewImageColumn13.HeaderText = "info"
        Me.DataGridViewImageColumn13.Image = CType(resources.GetObject("DataGridViewImageColumn13.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn13.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn13.Name = "DataGridViewImageColumn13"
        Me.DataGridViewImageColumn13.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn13.Width = 30
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.HeaderText = "Завод"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        '
        'DataGridView100
        '
        Me.DataGridView100.AllowUserToAddRows = False
        Me.DataGridView100.AllowUserToDeleteRows = False
        Me.DataGridView100.AllowUserToResizeRows = False
        Me.DataGridView100.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView100.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle242.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle242.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle242.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle242.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle242.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle242.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle242.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView100.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle242
        Me.DataGridView100.ColumnHeadersHeight = 25
        Me.DataGridView100.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView100.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn16, Me.Column18, Me.DataGridViewTextBoxColumn17, Me.DataGridViewImageColumn7, Me.Column19, Me.Column20, Me.Column21, Me.Column27, Me.Column41, Me.DataGridViewTextBoxColumn66, Me.DataGridViewTextBoxColumn67, Me.DataGridViewImageColumn5, Me.Column57, Me.Column58})
        DataGridViewCellStyle243.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle243.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle243.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle243.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle243.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle243.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle243.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView100.DefaultCellStyle = DataGridViewCellStyle243
        Me.DataGridView100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView100.EnableHeadersVisualStyles = False
        Me.DataGridView100.GridColor = System.Drawing.Color.Black
        Me.DataGridView100.Location = New System.Drawing.Point(0, 26)
        Me.DataGridView100.Name = "DataGridView100"
        Me.DataGridView100.RowHeadersVisible = False
        Me.DataGridView100.RowHeadersWidth = 10
        Me.DataGridView100.Size = New System.Drawing.Size(343, 454)
        Me.DataGridView100.TabIndex = 18
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.ContextMenuStrip = Me.ContextMenuStrip7
        DataGridViewCellStyle244.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle244.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle244.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle244.NullValue = False
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle244
        Me.DataGridViewTextBoxColumn16.HeaderText = ""
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn16.ToolTipText = "Выбор"
        Me.DataGridViewTextBoxColumn16.Width = 30
        '
        'ContextMenuStrip7
        '
        Me.ContextMenuStrip7.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem16, Me.ToolStripMenuItem17, Me.ToolStripMenuItem18})
        Me.ContextMenuStrip7.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip7.ShowImageMargin = False
        Me.ContextMenuStrip7.Size = New System.Drawing.Size(157, 70)
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem16.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(156, 22)
        Me.ToolStripMenuItem16.Text = "1. Выбрать все"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem17.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(156, 22)
        Me.ToolStripMenuItem17.Text = "2. Снять выделение"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem18.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(156, 22)
        Me.ToolStripMenuItem18.Text = "3. Изолировать"
        '
        'Column18
        '
        DataGridViewCellStyle245.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle245.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle245.ForeColor = System.Drawing.Color.Black
        Me.Column18.DefaultCellStyle = DataGridViewCellStyle245
        Me.Column18.HeaderText = "Префикс"
        Me.Column18.Name = "Column18"
        Me.Column18.ReadOnly = True
        Me.Column18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column18.ToolTipText = "Префикс опоры"
        Me.Column18.Width = 120
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle246.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle246.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle246.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle246.NullValue = Nothing
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle246
        Me.DataGridViewTextBoxColumn17.HeaderText = "№ Опоры"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn17.ToolTipText = "№ опоры на трассе"
        '
        'DataGridViewImageColumn7
        '
        Me.DataGridViewImageColumn7.HeaderText = ""
        Me.DataGridViewImageColumn7.Image = CType(resources.GetObject("DataGridViewImageColumn7.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn7.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn7.Name = "DataGridViewImageColumn7"
        Me.DataGridViewImageColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn7.ToolTipText = "Спецификация опоры"
        Me.DataGridViewImageColumn7.Width = 30
        '
        'Column19
        '
        Me.Column19.HeaderText = "Спецификация"
        Me.Column19.Name = "Column19"
        Me.Column19.Visible = False
        '
        'Column20
        '
        Me.Column20.HeaderText = "Ответвление"
        Me.Column20.Name = "Column20"
        Me.Column20.Visible = False
        '
        'Column21
        '
        Me.Column21.HeaderText = "Марка"
        Me.Column21.Name = "Column21"
        Me.Column21.Visible = False
        '
        'Column27
        '
        Me.Column27.HeaderText = "Дополнение"
        Me.Column27.Name = "Column27"
        Me.Column27.Visible = False
        '
        'Column41
        '
        Me.Column41.HeaderText = "Поопорка"
        Me.Column41.Name = "Column41"
        Me.Column41.Visible = False
        '
        'DataGridViewTextBoxColumn66
        '
        Me.DataGridViewTextBoxColumn66.HeaderText = "Нумерация"
        Me.DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        Me.DataGridViewTextBoxColumn66.Visible = False
        '
        'DataGridViewTextBoxColumn67
        '
        Me.DataGridViewTextBoxColumn67.HeaderText = "Handle"
        Me.DataGridViewTextBoxColumn67.Name = "DataGridViewTextBoxColumn67"
        Me.DataGridViewTextBoxColumn67.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn67.Visible = False
        '
        'DataGridViewImageColumn5
        '
        Me.DataGridViewImageColumn5.HeaderText = ""
        Me.DataGridViewImageColumn5.Image = CType(resources.GetObject("DataGridViewImageColumn5.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn5.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        Me.DataGridViewImageColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn5.ToolTipText = "Показать опору на трассе"
        Me.DataGridViewImageColumn5.Width = 30
        '
        'Column57
        '
        Me.Column57.HeaderText = "Раздел"
        Me.Column57.Name = "Column57"
        Me.Column57.Visible = False
        '
        'Column58
        '
        Me.Column58.HeaderText = "Объёмы"
        Me.Column58.Name = "Column58"
        Me.Column58.Visible = False
        '
        'DataGridView200
        '
        Me.DataGridView200.AllowUserToAddRows = False
        Me.DataGridView200.AllowUserToDeleteRows = False
        Me.DataGridView200.AllowUserToResizeRows = False
        Me.DataGridView200.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView200.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView200.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle247.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle247.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle247.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle247.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle247.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle247.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle247.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView200.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle247
        Me.DataGridView200.ColumnHeadersHeight = 25
        Me.DataGridView200.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView200.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn3, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37, Me.DataGridViewImageColumn14, Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39, Me.DataGridViewTextBoxColumn40, Me.DataGridViewTextBoxColumn55, Me.Column48, Me.Column46, Me.Column47, Me.DataGridViewTextBoxColumn78, Me.DataGridViewTextBoxColumn79, Me.DataGridViewTextBoxColumn80})
        DataGridViewCellStyle248.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle248.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle248.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle248.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle248.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle248.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle248.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView200.DefaultCellStyle = DataGridViewCellStyle248
        Me.DataGridView200.EnableHeadersVisualStyles = False
        Me.DataGridView200.GridColor = System.Drawing.Color.Black
        Me.DataGridView200.Location = New System.Drawing.Point(3, 167)
        Me.DataGridView200.Name = "DataGridView200"
        Me.DataGridView200.RowHeadersVisible = False
        Me.DataGridView200.RowHeadersWidth = 10
        Me.DataGridView200.Size = New System.Drawing.Size(293, 158)
        Me.DataGridView200.TabIndex = 19
        Me.DataGridView200.Visible = False
        '
        'DataGridViewCheckBoxColumn3
        '
        DataGridViewCellStyle249.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle249.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle249.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle249.NullValue = False
        Me.DataGridViewCheckBoxColumn3.DefaultCellStyle = DataGridViewCellStyle249
        Me.DataGridViewCheckBoxColumn3.HeaderText = ""
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCheckBoxColumn3.ToolTipText = "Выбор"
        Me.DataGridViewCheckBoxColumn3.Width = 30
        '
        'DataGridViewTextBoxColumn36
        '
        DataGridViewCellStyle250.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle250.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle250.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn36.DefaultCellStyle = DataGridViewCellStyle250
        Me.DataGridViewTextBoxColumn36.HeaderText = "Префикс"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn36.ToolTipText = "Префикс опоры"
        Me.DataGridViewTextBoxColumn36.Width = 200
        '
        'DataGridViewTextBoxColumn37
        '
        Me.DataGridViewTextBoxColumn37.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle251.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle251.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle251.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle251.Format = "N0"
        DataGridViewCellStyle251.NullValue = Nothing
        Me.DataGridViewTextBoxColumn37.DefaultCellStyle = DataGridViewCellStyle251
        Me.DataGridViewTextBoxColumn37.HeaderText = "№ Опоры"
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.ReadOnly = True
        Me.DataGridViewTextBoxColumn37.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn37.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn37.ToolTipText = "№ опоры на трассе"
        '
        'DataGridViewImageColumn14
        '
        Me.DataGridViewImageColumn14.HeaderText = "info"
        Me.DataGridViewImageColumn14.Image = CType(resources.GetObject("DataGridViewImageColumn14.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn14.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn14.Name = "DataGridViewImageColumn14"
        Me.DataGridViewImageColumn14.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn14.Width = 30
        '
        'DataGridViewTextBoxColumn38
        '
        Me.DataGridViewTextBoxColumn38.HeaderText = "Спецификация"
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.Visible = False
        '
        'DataGridViewTextBoxColumn39
        '
        Me.DataGridViewTextBoxColumn39.HeaderText = "Ответвление"
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        Me.DataGridViewTextBoxColumn39.Visible = False
        '
        'DataGridViewTextBoxColumn40
        '
        Me.DataGridViewTextBoxColumn40.HeaderText = "Марка"
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        Me.DataGridViewTextBoxColumn40.Visible = False
        '
        'DataGridViewTextBoxColumn55
        '
        Me.DataGridViewTextBoxColumn55.HeaderText = "Дополнение"
        Me.DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        Me.DataGridViewTextBoxColumn55.Visible = False
        '
        'Column48
        '
        Me.Column48.HeaderText = "Поопорка"
        Me.Column48.Name = "Column48"
        Me.Column48.Visible = False
        '
        'Column46
        '
        DataGridViewCellStyle252.Format = "N0"
        DataGridViewCellStyle252.NullValue = Nothing
        Me.Column46.DefaultCellStyle = DataGridViewCellStyle252
        Me.Column46.HeaderText = "Нумерация"
        Me.Column46.Name = "Column46"
        Me.Column46.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column46.Visible = False
        '
        'Column47
        '
        Me.Column47.HeaderText = "Handle"
        Me.Column47.Name = "Column47"
        Me.Column47.Visible = False
        '
        'DataGridViewTextBoxColumn78
        '
        Me.DataGridViewTextBoxColumn78.HeaderText = "промежуток"
        Me.DataGridViewTextBoxColumn78.Name = "DataGridViewTextBoxColumn78"
        Me.DataGridViewTextBoxColumn78.Visible = False
        '
        'DataGridViewTextBoxColumn79
        '
        Me.DataGridViewTextBoxColumn79.HeaderText = "Разделы"
        Me.DataGridViewTextBoxColumn79.Name = "DataGridViewTextBoxColumn79"
        Me.DataGridViewTextBoxColumn79.Visible = False
        '
        'DataGridViewTextBoxColumn80
        '
        Me.DataGridViewTextBoxColumn80.HeaderText = "Объёмы"
        Me.DataGridViewTextBoxColumn80.Name = "DataGridViewTextBoxColumn80"
        Me.DataGridViewTextBoxColumn80.Visible = False
        '
        'TextBox23
        '
        Me.TextBox23.BackColor = System.Drawing.Color.Green
        Me.TextBox23.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox23.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox23.ForeColor = System.Drawing.Color.White
        Me.TextBox23.Location = New System.Drawing.Point(0, 0)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.ReadOnly = True
        Me.TextBox23.Size = New System.Drawing.Size(343, 26)
        Me.TextBox23.TabIndex = 4
        Me.TextBox23.Text = "Опоры ВЛ"
        Me.TextBox23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataGridView10
        '
        Me.DataGridView10.AllowUserToAddRows = False
        Me.DataGridView10.AllowUserToDeleteRows = False
        Me.DataGridView10.AllowUserToResizeRows = False
        Me.DataGridView10.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView10.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle253.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle253.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle253.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle253.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle253.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle253.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle253.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView10.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle253
        Me.DataGridView10.ColumnHeadersHeight = 25
        Me.DataGridView10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView10.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewImageColumn9})
        DataGridViewCellStyle254.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle254.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle254.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle254.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle254.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle254.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle254.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView10.DefaultCellStyle = DataGridViewCellStyle254
        Me.DataGridView10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView10.EnableHeadersVisualStyles = False
        Me.DataGridView10.GridColor = System.Drawing.Color.Black
        Me.DataGridView10.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView10.Name = "DataGridView10"
        Me.DataGridView10.RowHeadersVisible = False
        Me.DataGridView10.RowHeadersWidth = 10
        Me.DataGridView10.Size = New System.Drawing.Size(696, 86)
        Me.DataGridView10.TabIndex = 21
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle255.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle255.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle255.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle255
        Me.DataGridViewTextBoxColumn20.HeaderText = "Дополнительные спецификации"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn20.ToolTipText = "Дополнительные спецификации"
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewCellStyle256.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle256.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle256.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle256
        Me.DataGridViewTextBoxColumn21.HeaderText = "Количество"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn21.ToolTipText = "Количество опор"
        Me.DataGridViewTextBoxColumn21.Width = 120
        '
        'DataGridViewImageColumn9
        '
        Me.DataGridViewImageColumn9.HeaderText = ""
        Me.DataGridViewImageColumn9.Image = CType(resources.GetObject("DataGridViewImageColumn9.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn9.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn9.Name = "DataGridViewImageColumn9"
        Me.DataGridViewImageColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn9.Width = 30
        '
        'ToolStrip9
        '
        Me.ToolStrip9.AutoSize = False
        Me.ToolStrip9.BackColor = System.Drawing.Color.Green
        Me.ToolStrip9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip9.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip9.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBox2, Me.ToolStripComboBox1, Me.ToolStripSeparator16})
        Me.ToolStrip9.Location = New System.Drawing.Point(0, 86)
        Me.ToolStrip9.Name = "ToolStrip9"
        Me.ToolStrip9.Size = New System.Drawing.Size(696, 25)
        Me.ToolStrip9.TabIndex = 19
        Me.ToolStrip9.Text = "ToolStrip9"
        '
        'ToolStripTextBox2
        '
        Me.ToolStripTextBox2.BackColor = System.Drawing.Color.Green
        Me.ToolStripTextBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripTextBox2.ForeColor = System.Drawing.Color.White
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(100, 25)
        Me.ToolStripTextBox2.Text = "Выбор провода:"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.BackColor = System.Drawing.Color.White
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.DropDownWidth = 60
        Me.ToolStripComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(200, 25)
        Me.ToolStripComboBox1.ToolTipText = "Сортировка количества цепей"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator16.Visible = False
        '
        'TabControl7
        '
        Me.TabControl7.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl7.Controls.Add(Me.TabPage26)
        Me.TabControl7.Controls.Add(Me.TabPage27)
        Me.TabControl7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl7.Location = New System.Drawing.Point(0, 0)
        Me.TabControl7.Multiline = True
        Me.TabControl7.Name = "TabControl7"
        Me.TabControl7.SelectedIndex = 0
        Me.TabControl7.Size = New System.Drawing.Size(520, 598)
        Me.TabControl7.TabIndex = 20
        '
        'TabPage26
        '
        Me.TabPage26.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage26.Controls.Add(Me.SplitContainer9)
        Me.TabPage26.ForeColor = System.Drawing.Color.Black
        Me.TabPage26.Location = New System.Drawing.Point(4, 4)
        Me.TabPage26.Name = "TabPage26"
        Me.TabPage26.Size = New System.Drawing.Size(512, 566)
        Me.TabPage26.TabIndex = 0
        Me.TabPage26.Text = "Спецификация опоры"
        '
        'SplitContainer9
        '
        Me.SplitContainer9.BackColor = System.Drawing.Color.White
        Me.SplitContainer9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer9.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer9.ForeColor = System.Drawing.Color.Black
        Me.SplitContainer9.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer9.Name = "SplitContainer9"
        Me.SplitContainer9.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer9.Panel1
        '
        Me.SplitContainer9.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer9.Panel1.Controls.Add(Me.DataGridView103)
        Me.SplitContainer9.Panel1.Controls.Add(Me.TextBox25)
        Me.SplitContainer9.Panel1MinSize = 250
        '
        'SplitContainer9.Panel2
        '
        Me.SplitContainer9.Panel2.BackColor = System.Drawing.Color.White
        Me.SplitContainer9.Panel2.Controls.Add(Me.DataGridView104)
        Me.SplitContainer9.Panel2.Controls.Add(Me.ComboBox12)
        Me.SplitContainer9.Panel2Collapsed = True
        Me.SplitContainer9.Panel2MinSize = 35
        Me.SplitContainer9.Size = New System.Drawing.Size(508, 562)
        Me.SplitContainer9.SplitterDistance = 250
        Me.SplitContainer9.SplitterWidth = 3
        Me.SplitContainer9.TabIndex = 19
        '
        'DataGridView103
        '
        Me.DataGridView103.AllowUserToAddRows = False
        Me.DataGridView103.AllowUserToDeleteRows = False
        Me.DataGridView103.AllowUserToResizeRows = False
        Me.DataGridView103.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView103.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView103.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle257.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle257.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle257.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle257.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle257.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle257.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle257.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView103.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle257
        Me.DataGridView103.ColumnHeadersHeight = 25
        Me.DataGridView103.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView103.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn41, Me.Column56, Me.DataGridViewImageColumn11})
        DataGridViewCellStyle258.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle258.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle258.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle258.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle258.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle258.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle258.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView103.DefaultCellStyle = DataGridViewCellStyle258
        Me.DataGridView103.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView103.EnableHeadersVisualStyles = False
        Me.DataGridView103.GridColor = System.Drawing.Color.Black
        Me.DataGridView103.Location = New System.Drawing.Point(0, 26)
        Me.DataGridView103.Name = "DataGridView103"
        Me.DataGridView103.RowHeadersVisible = False
        Me.DataGridView103.RowHeadersWidth = 10
        Me.DataGridView103.Size = New System.Drawing.Size(504, 532)
        Me.DataGridView103.TabIndex = 19
        '
        'DataGridViewTextBoxColumn24
        '
        DataGridViewCellStyle259.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle259.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle259.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle259.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle259.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle259
        Me.DataGridViewTextBoxColumn24.HeaderText = "Позиция"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn24.ToolTipText = "Наименование элемента"
        Me.DataGridViewTextBoxColumn24.Width = 250
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewCellStyle260.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle260.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle260.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle260.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle260.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle260
        Me.DataGridViewTextBoxColumn25.HeaderText = "N"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn25.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn25.Width = 60
        '
        'DataGridViewTextBoxColumn41
        '
        DataGridViewCellStyle261.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle261.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle261.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle261.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle261.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn41.DefaultCellStyle = DataGridViewCellStyle261
        Me.DataGridViewTextBoxColumn41.HeaderText = "Ед. изм."
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        Me.DataGridViewTextBoxColumn41.ReadOnly = True
        Me.DataGridViewTextBoxColumn41.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn41.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn41.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn41.Width = 80
        '
        'Column56
        '
        Me.Column56.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle262.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle262.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle262.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle262.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle262.SelectionForeColor = System.Drawing.Color.Black
        Me.Column56.DefaultCellStyle = DataGridViewCellStyle262
        Me.Column56.HeaderText = "Раздел"
        Me.Column56.Name = "Column56"
        Me.Column56.ReadOnly = True
        Me.Column56.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column56.ToolTipText = "Раздел спецификации"
        '
        'DataGridViewImageColumn11
        '
        Me.DataGridViewImageColumn11.HeaderText = ""
        Me.DataGridViewImageColumn11.Image = CType(resources.GetObject("DataGridViewImageColumn11.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn11.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn11.Name = "DataGridViewImageColumn11"
        Me.DataGridViewImageColumn11.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn11.ToolTipText = "Информация"
        Me.DataGridViewImageColumn11.Width = 30
        '
        'TextBox25
        '
        Me.TextBox25.BackColor = System.Drawing.Color.Green
        Me.TextBox25.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox25.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox25.ForeColor = System.Drawing.Color.White
        Me.TextBox25.Location = New System.Drawing.Point(0, 0)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.ReadOnly = True
        Me.TextBox25.Size = New System.Drawing.Size(504, 26)
        Me.TextBox25.TabIndex = 3
        Me.TextBox25.Text = "Спецификация"
        Me.TextBox25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataGridView104
        '
        Me.DataGridView104.AllowUserToAddRows = False
        Me.DataGridView104.AllowUserToDeleteRows = False
        Me.DataGridView104.AllowUserToResizeRows = False
        Me.DataGridView104.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView104.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView104.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle263.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle263.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle263.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle263.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle263.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle263.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle263.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView104.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle263
        Me.DataGridView104.ColumnHeadersHeight = 25
        Me.DataGridView104.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView104.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn56, Me.DataGridViewTextBoxColumn57, Me.DataGridViewTextBoxColumn58, Me.Column59, Me.DataGridViewImageColumn16})
        DataGridViewCellStyle264.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle264.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle264.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle264.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle264.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle264.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle264.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView104.DefaultCellStyle = DataGridViewCellStyle264
        Me.DataGridView104.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView104.EnableHeadersVisualStyles = False
        Me.DataGridView104.GridColor = System.Drawing.Color.Black
        Me.DataGridView104.Location = New System.Drawing.Point(0, 25)
        Me.DataGridView104.Name = "DataGridView104"
        Me.DataGridView104.RowHeadersVisible = False
        Me.DataGridView104.RowHeadersWidth = 10
        Me.DataGridView104.Size = New System.Drawing.Size(146, 17)
        Me.DataGridView104.TabIndex = 27
        '
        'DataGridViewTextBoxColumn56
        '
        DataGridViewCellStyle265.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle265.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle265.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle265.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle265.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn56.DefaultCellStyle = DataGridViewCellStyle265
        Me.DataGridViewTextBoxColumn56.HeaderText = "Позиция"
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        Me.DataGridViewTextBoxColumn56.ReadOnly = True
        Me.DataGridViewTextBoxColumn56.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn56.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn56.ToolTipText = "Наименование элемента"
        Me.DataGridViewTextBoxColumn56.Width = 250
    End Sub

End Class
