Partial Class Form2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Dim DataGridViewCellStyle185 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle186 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle187 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle188 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle189 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle190 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle191 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle192 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle193 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle194 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle195 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle196 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle197 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle198 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle199 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle200 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle201 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle202 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle203 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle204 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle205 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle206 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle207 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle208 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle209 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle210 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle211 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle212 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle213 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle214 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle215 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle216 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle217 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle218 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle219 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle220 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle221 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle222 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle223 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle224 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle225 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle226 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle227 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle228 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle229 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle230 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle231 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle232 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle185.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle185.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle185.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle185.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle185.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn57.DefaultCellStyle = DataGridViewCellStyle185
        Me.DataGridViewTextBoxColumn57.HeaderText = "N"
        Me.DataGridViewTextBoxColumn57.Name = "DataGridViewTextBoxColumn57"
        Me.DataGridViewTextBoxColumn57.ReadOnly = True
        Me.DataGridViewTextBoxColumn57.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn57.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn57.Width = 60
        DataGridViewCellStyle186.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle186.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle186.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle186.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle186.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn58.DefaultCellStyle = DataGridViewCellStyle186
        Me.DataGridViewTextBoxColumn58.HeaderText = "Ед. изм."
        Me.DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        Me.DataGridViewTextBoxColumn58.ReadOnly = True
        Me.DataGridViewTextBoxColumn58.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn58.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn58.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn58.Width = 80
        Me.Column59.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle187.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle187.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle187.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle187.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle187.SelectionForeColor = System.Drawing.Color.Black
        Me.Column59.DefaultCellStyle = DataGridViewCellStyle187
        Me.Column59.HeaderText = "Раздел"
        Me.Column59.Name = "Column59"
        Me.Column59.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column59.ToolTipText = "Раздел спецификации"
        Me.DataGridViewImageColumn16.HeaderText = ""
        Me.DataGridViewImageColumn16.Image = CType(resources.GetObject("DataGridViewImageColumn16.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn16.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn16.Name = "DataGridViewImageColumn16"
        Me.DataGridViewImageColumn16.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn16.ToolTipText = "Информация"
        Me.DataGridViewImageColumn16.Width = 30
        Me.ComboBox12.BackColor = System.Drawing.Color.White
        Me.ComboBox12.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox12.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox12.ForeColor = System.Drawing.Color.Black
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.Location = New System.Drawing.Point(0, 0)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox12.Size = New System.Drawing.Size(146, 25)
        Me.ComboBox12.TabIndex = 26
        '
        'TabPage27
        '
        Me.TabPage27.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage27.Controls.Add(Me.DataGridView1003)
        Me.TabPage27.Controls.Add(Me.TextBox72)
        Me.TabPage27.ForeColor = System.Drawing.Color.Black
        Me.TabPage27.Location = New System.Drawing.Point(4, 4)
        Me.TabPage27.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage27.Name = "TabPage27"
        Me.TabPage27.Size = New System.Drawing.Size(512, 566)
        Me.TabPage27.TabIndex = 1
        Me.TabPage27.Text = "Ведомость объёмов работ"
        '
        'DataGridView1003
        '
        Me.DataGridView1003.AllowUserToAddRows = False
        Me.DataGridView1003.AllowUserToDeleteRows = False
        Me.DataGridView1003.AllowUserToResizeRows = False
        Me.DataGridView1003.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1003.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1003.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle188.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle188.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle188.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle188.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle188.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle188.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle188.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1003.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle188
        Me.DataGridView1003.ColumnHeadersHeight = 25
        Me.DataGridView1003.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1003.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn81, Me.DataGridViewTextBoxColumn82, Me.DataGridViewTextBoxColumn83, Me.DataGridViewTextBoxColumn84, Me.DataGridViewImageColumn19})
        DataGridViewCellStyle189.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle189.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle189.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle189.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle189.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle189.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle189.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1003.DefaultCellStyle = DataGridViewCellStyle189
        Me.DataGridView1003.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1003.EnableHeadersVisualStyles = False
        Me.DataGridView1003.GridColor = System.Drawing.Color.Black
        Me.DataGridView1003.Location = New System.Drawing.Point(0, 26)
        Me.DataGridView1003.Name = "DataGridView1003"
        Me.DataGridView1003.RowHeadersVisible = False
        Me.DataGridView1003.RowHeadersWidth = 10
        Me.DataGridView1003.Size = New System.Drawing.Size(508, 536)
        Me.DataGridView1003.TabIndex = 20
        '
        'DataGridViewTextBoxColumn81
        '
        DataGridViewCellStyle190.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle190.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle190.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle190.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle190.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn81.DefaultCellStyle = DataGridViewCellStyle190
        Me.DataGridViewTextBoxColumn81.HeaderText = "Наименование работ"
        Me.DataGridViewTextBoxColumn81.Name = "DataGridViewTextBoxColumn81"
        Me.DataGridViewTextBoxColumn81.ReadOnly = True
        Me.DataGridViewTextBoxColumn81.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn81.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn81.ToolTipText = "Наименование работ"
        Me.DataGridViewTextBoxColumn81.Width = 250
        '
        'DataGridViewTextBoxColumn82
        '
        DataGridViewCellStyle191.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle191.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle191.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle191.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle191.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn82.DefaultCellStyle = DataGridViewCellStyle191
        Me.DataGridViewTextBoxColumn82.HeaderText = "N"
        Me.DataGridViewTextBoxColumn82.Name = "DataGridViewTextBoxColumn82"
        Me.DataGridViewTextBoxColumn82.ReadOnly = True
        Me.DataGridViewTextBoxColumn82.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn82.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn82.Width = 60
        '
        'DataGridViewTextBoxColumn83
        '
        DataGridViewCellStyle192.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle192.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle192.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle192.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle192.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn83.DefaultCellStyle = DataGridViewCellStyle192
        Me.DataGridViewTextBoxColumn83.HeaderText = "Ед. изм."
        Me.DataGridViewTextBoxColumn83.Name = "DataGridViewTextBoxColumn83"
        Me.DataGridViewTextBoxColumn83.ReadOnly = True
        Me.DataGridViewTextBoxColumn83.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn83.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn83.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn83.Width = 80
        '
        'DataGridViewTextBoxColumn84
        '
        Me.DataGridViewTextBoxColumn84.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle193.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle193.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle193.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle193.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle193.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn84.DefaultCellStyle = DataGridViewCellStyle193
        Me.DataGridViewTextBoxColumn84.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn84.Name = "DataGridViewTextBoxColumn84"
        Me.DataGridViewTextBoxColumn84.ReadOnly = True
        Me.DataGridViewTextBoxColumn84.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn84.ToolTipText = "Раздел ведомости работ"
        '
        'DataGridViewImageColumn19
        '
        Me.DataGridViewImageColumn19.HeaderText = ""
        Me.DataGridViewImageColumn19.Image = CType(resources.GetObject("DataGridViewImageColumn19.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn19.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn19.Name = "DataGridViewImageColumn19"
        Me.DataGridViewImageColumn19.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn19.ToolTipText = "Информация"
        Me.DataGridViewImageColumn19.Visible = False
        Me.DataGridViewImageColumn19.Width = 30
        '
        'TextBox72
        '
        Me.TextBox72.BackColor = System.Drawing.Color.Green
        Me.TextBox72.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox72.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox72.ForeColor = System.Drawing.Color.White
        Me.TextBox72.Location = New System.Drawing.Point(0, 0)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.ReadOnly = True
        Me.TextBox72.Size = New System.Drawing.Size(508, 26)
        Me.TextBox72.TabIndex = 4
        Me.TextBox72.Text = "Ведомость объёмов работ"
        Me.TextBox72.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.Green
        Me.TabPage9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage9.Controls.Add(Me.DataGridView13)
        Me.TabPage9.Controls.Add(Me.SplitContainer16)
        Me.TabPage9.Controls.Add(Me.DataGridView130)
        Me.TabPage9.Controls.Add(Me.ToolStrip5)
        Me.TabPage9.Controls.Add(Me.ToolStrip6)
        Me.TabPage9.Location = New System.Drawing.Point(4, 28)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(1231, 606)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = "Общая спецификация"
        '
        'DataGridView13
        '
        Me.DataGridView13.AllowUserToAddRows = False
        Me.DataGridView13.AllowUserToDeleteRows = False
        Me.DataGridView13.AllowUserToResizeRows = False
        Me.DataGridView13.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView13.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.DataGridView13.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle194.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle194.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle194.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle194.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle194.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle194.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle194.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView13.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle194
        Me.DataGridView13.ColumnHeadersHeight = 25
        Me.DataGridView13.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView13.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewImageColumn12, Me.Column52, Me.Column53, Me.Column54, Me.Column60, Me.Column73})
        DataGridViewCellStyle195.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle195.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle195.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle195.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle195.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle195.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle195.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView13.DefaultCellStyle = DataGridViewCellStyle195
        Me.DataGridView13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView13.EnableHeadersVisualStyles = False
        Me.DataGridView13.GridColor = System.Drawing.Color.Black
        Me.DataGridView13.Location = New System.Drawing.Point(0, 30)
        Me.DataGridView13.Name = "DataGridView13"
        Me.DataGridView13.RowHeadersVisible = False
        Me.DataGridView13.RowHeadersWidth = 10
        Me.DataGridView13.Size = New System.Drawing.Size(1227, 542)
        Me.DataGridView13.TabIndex = 22
        Me.DataGridView13.Visible = False
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.ContextMenuStrip = Me.ContextMenuStrip9
        DataGridViewCellStyle196.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle196.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle196.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle196
        Me.DataGridViewTextBoxColumn26.HeaderText = "№"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn26.ToolTipText = "Номер позиции"
        Me.DataGridViewTextBoxColumn26.Width = 50
        '
        'ContextMenuStrip9
        '
        Me.ContextMenuStrip9.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ContextMenuStrip9.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem21, Me.ToolStripMenuItem44, Me.ToolStripMenuItem45})
        Me.ContextMenuStrip9.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.ContextMenuStrip9.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip9.ShowImageMargin = False
        Me.ContextMenuStrip9.Size = New System.Drawing.Size(193, Form1.ALink_INTEGER)
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem21.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem21.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem21.Text = "1. Сквозная нумерация"
        Me.ToolStripMenuItem21.ToolTipText = "Заменить"
        '
        'ToolStripMenuItem44
        '
        Me.ToolStripMenuItem44.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem44.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem44.Name = "ToolStripMenuItem44"
        Me.ToolStripMenuItem44.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem44.Text = "2. Нумерация разделов"
        '
        'ToolStripMenuItem45
        '
        Me.ToolStripMenuItem45.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem45.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem45.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem45.Name = "ToolStripMenuItem45"
        Me.ToolStripMenuItem45.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem45.Text = "3. Нумерация категорий"
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.ContextMenuStrip = Me.ContextMenuStrip10
        DataGridViewCellStyle197.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle197.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle197.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn27.DefaultCellStyle = DataGridViewCellStyle197
        Me.DataGridViewTextBoxColumn27.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn27.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn27.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn27.Width = 415
        '
        'ContextMenuStrip10
        '
        Me.ContextMenuStrip10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContextMenuStrip10.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ContextMenuStrip10.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip10.ShowImageMargin = False
        Me.ContextMenuStrip10.Size = New System.Drawing.Size(36, 4)
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.ContextMenuStrip = Me.ContextMenuStrip10
        DataGridViewCellStyle198.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle198.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle198.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn28.DefaultCellStyle = DataGridViewCellStyle198
        Me.DataGridViewTextBoxColumn28.HeaderText = "Марка"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn28.ToolTipText = "Марка позиции"
        '
        'DataGridViewTextBoxColumn29
        '
        DataGridViewCellStyle199.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle199.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle199.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn29.DefaultCellStyle = DataGridViewCellStyle199
        Me.DataGridViewTextBoxColumn29.HeaderText = "Изготовитель"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn29.ToolTipText = "Завод изготовитель"
        Me.DataGridViewTextBoxColumn29.Width = 150
        '
        'DataGridViewTextBoxColumn30
        '
        DataGridViewCellStyle200.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle200.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle200.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle200
        Me.DataGridViewTextBoxColumn30.HeaderText = "Ед. изм."
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn30.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn30.Width = Form1.ALink_INTEGER
        '
        'DataGridViewTextBoxColumn31
        '
        DataGridViewCellStyle201.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle201.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle201.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle201
        Me.DataGridViewTextBoxColumn31.HeaderText = "Количество"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn31.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn31.Width = 110
        '
        'DataGridViewTextBoxColumn32
        '
        DataGridViewCellStyle202.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle202.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle202.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle202
        Me.DataGridViewTextBoxColumn32.HeaderText = "Масса ед., кг"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn33
        '
        DataGridViewCellStyle203.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle203.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle203.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle203
        Me.DataGridViewTextBoxColumn33.HeaderText = "Примечание"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn33.Width = 120
        '
        'DataGridViewImageColumn12
        '
        Me.DataGridViewImageColumn12.HeaderText = ""
        Me.DataGridViewImageColumn12.Image = CType(resources.GetObject("DataGridViewImageColumn12.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn12.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn12.Name = "DataGridViewImageColumn12"
        Me.DataGridViewImageColumn12.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn12.ToolTipText = "Информация"
        Me.DataGridViewImageColumn12.Width = 30
        '
        'Column52
        '
        Me.Column52.HeaderText = "Код продукции/Артикул"
        Me.Column52.Name = "Column52"
        Me.Column52.Visible = False
        '
        'Column53
        '
        Me.Column53.HeaderText = "Сборочный узел"
        Me.Column53.Name = "Column53"
        Me.Column53.Visible = False
        '
        'Column54
        '
        Me.Column54.HeaderText = ""
        Me.Column54.Image = CType(resources.GetObject("Column54.Image"), System.Drawing.Image)
        Me.Column54.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column54.Name = "Column54"
        Me.Column54.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column54.ToolTipText = "Разбить узел"
        Me.Column54.Visible = False
        Me.Column54.Width = 30
        '
        'Column60
        '
        Me.Column60.HeaderText = ""
        Me.Column60.Image = CType(resources.GetObject("Column60.Image"), System.Drawing.Image)
        Me.Column60.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column60.Name = "Column60"
        Me.Column60.ToolTipText = "Удалить строку/раздел/категорию"
        Me.Column60.Width = 30
        '
        'Column73
        '
        DataGridViewCellStyle204.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle204.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle204.ForeColor = System.Drawing.Color.Black
        Me.Column73.DefaultCellStyle = DataGridViewCellStyle204
        Me.Column73.HeaderText = "Формула"
        Me.Column73.Name = "Column73"
        Me.Column73.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column73.Visible = False
        Me.Column73.Width = 500
        '
        'SplitContainer16
        '
        Me.SplitContainer16.BackColor = System.Drawing.Color.White
        Me.SplitContainer16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer16.Location = New System.Drawing.Point(32, 368)
        Me.SplitContainer16.Name = "SplitContainer16"
        '
        'SplitContainer16.Panel1
        '
        Me.SplitContainer16.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer16.Panel1.Controls.Add(Me.DataGridView1R)
        Me.SplitContainer16.Panel1MinSize = 200
        '
        'SplitContainer16.Panel2
        '
        Me.SplitContainer16.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer16.Panel2.Controls.Add(Me.DataGridView2R)
        Me.SplitContainer16.Panel2MinSize = 200
        Me.SplitContainer16.Size = New System.Drawing.Size(1172, 167)
        Me.SplitContainer16.SplitterDistance = 586
        Me.SplitContainer16.SplitterWidth = 3
        Me.SplitContainer16.TabIndex = 28
        Me.SplitContainer16.Visible = False
        '
        'DataGridView1R
        '
        Me.DataGridView1R.AllowUserToAddRows = False
        Me.DataGridView1R.AllowUserToDeleteRows = False
        Me.DataGridView1R.AllowUserToResizeRows = False
        Me.DataGridView1R.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1R.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1R.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle205.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle205.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle205.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle205.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle205.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle205.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle205.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1R.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle205
        Me.DataGridView1R.ColumnHeadersHeight = 25
        Me.DataGridView1R.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1R.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn149, Me.DataGridViewTextBoxColumn150, Me.DataGridViewTextBoxColumn151, Me.DataGridViewTextBoxColumn152, Me.DataGridViewImageColumn38, Me.DataGridViewImageColumn39, Me.DataGridViewTextBoxColumn153, Me.DataGridViewTextBoxColumn154})
        DataGridViewCellStyle206.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle206.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle206.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle206.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle206.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle206.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle206.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1R.DefaultCellStyle = DataGridViewCellStyle206
        Me.DataGridView1R.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1R.EnableHeadersVisualStyles = False
        Me.DataGridView1R.GridColor = System.Drawing.Color.Black
        Me.DataGridView1R.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1R.Name = "DataGridView1R"
        Me.DataGridView1R.RowHeadersVisible = False
        Me.DataGridView1R.RowHeadersWidth = 10
        Me.DataGridView1R.Size = New System.Drawing.Size(582, 163)
        Me.DataGridView1R.TabIndex = 24
        Me.DataGridView1R.Visible = False
        '
        'DataGridViewTextBoxColumn149
        '
        DataGridViewCellStyle207.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle207.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle207.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn149.DefaultCellStyle = DataGridViewCellStyle207
        Me.DataGridViewTextBoxColumn149.HeaderText = "№"
        Me.DataGridViewTextBoxColumn149.Name = "DataGridViewTextBoxColumn149"
        Me.DataGridViewTextBoxColumn149.ReadOnly = True
        Me.DataGridViewTextBoxColumn149.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn149.ToolTipText = "Номер"
        Me.DataGridViewTextBoxColumn149.Width = 40
        '
        'DataGridViewTextBoxColumn150
        '
        Me.DataGridViewTextBoxColumn150.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle208.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle208.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn150.DefaultCellStyle = DataGridViewCellStyle208
        Me.DataGridViewTextBoxColumn150.HeaderText = "Спецификация проекта"
        Me.DataGridViewTextBoxColumn150.Name = "DataGridViewTextBoxColumn150"
        Me.DataGridViewTextBoxColumn150.ReadOnly = True
        Me.DataGridViewTextBoxColumn150.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn150.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn150.ToolTipText = "Спецификация проекта"
        '
        'DataGridViewTextBoxColumn151
        '
        DataGridViewCellStyle209.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle209.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle209.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn151.DefaultCellStyle = DataGridViewCellStyle209
        Me.DataGridViewTextBoxColumn151.HeaderText = "Категория"
        Me.DataGridViewTextBoxColumn151.Name = "DataGridViewTextBoxColumn151"
        Me.DataGridViewTextBoxColumn151.ReadOnly = True
        Me.DataGridViewTextBoxColumn151.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn151.ToolTipText = "Категория продукции"
        Me.DataGridViewTextBoxColumn151.Width = 300
        '
        'DataGridViewTextBoxColumn152
        '
        DataGridViewCellStyle210.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle210.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle210.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn152.DefaultCellStyle = DataGridViewCellStyle210
        Me.DataGridViewTextBoxColumn152.HeaderText = "Длина, м"
        Me.DataGridViewTextBoxColumn152.Name = "DataGridViewTextBoxColumn152"
        Me.DataGridViewTextBoxColumn152.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn152.ToolTipText = "Длина кабеля по плану, м"
        Me.DataGridViewTextBoxColumn152.Visible = False
        '
        'DataGridViewImageColumn38
        '
        DataGridViewCellStyle211.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle211.NullValue = "System.Drawing.Bitmap"
        Me.DataGridViewImageColumn38.DefaultCellStyle = DataGridViewCellStyle211
        Me.DataGridViewImageColumn38.HeaderText = ""
        Me.DataGridViewImageColumn38.Image = CType(resources.GetObject("DataGridViewImageColumn38.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn38.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn38.Name = "DataGridViewImageColumn38"
        Me.DataGridViewImageColumn38.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn38.ToolTipText = "Содержимое спецификации"
        Me.DataGridViewImageColumn38.Width = 30
        '
        'DataGridViewImageColumn39
        '
        DataGridViewCellStyle212.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle212.NullValue = "System.Drawing.Bitmap"
        Me.DataGridViewImageColumn39.DefaultCellStyle = DataGridViewCellStyle212
        Me.DataGridViewImageColumn39.HeaderText = ""
        Me.DataGridViewImageColumn39.Image = CType(resources.GetObject("DataGridViewImageColumn39.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn39.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn39.Name = "DataGridViewImageColumn39"
        Me.DataGridViewImageColumn39.ToolTipText = "Добавить позицию к резерву"
        Me.DataGridViewImageColumn39.Width = 30
        '
        'DataGridViewTextBoxColumn153
        '
        Me.DataGridViewTextBoxColumn153.HeaderText = "Спецификация"
        Me.DataGridViewTextBoxColumn153.Name = "DataGridViewTextBoxColumn153"
        Me.DataGridViewTextBoxColumn153.Visible = False
        '
        'DataGridViewTextBoxColumn154
        '
        Me.DataGridViewTextBoxColumn154.HeaderText = "Фото"
        Me.DataGridViewTextBoxColumn154.Name = "DataGridViewTextBoxColumn154"
        Me.DataGridViewTextBoxColumn154.Visible = False
        '
        'DataGridView2R
        '
        Me.DataGridView2R.AllowUserToAddRows = False
        Me.DataGridView2R.AllowUserToDeleteRows = False
        Me.DataGridView2R.AllowUserToResizeRows = False
        Me.DataGridView2R.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2R.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2R.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle213.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle213.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle213.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle213.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle213.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle213.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle213.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2R.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle213
        Me.DataGridView2R.ColumnHeadersHeight = 25
        Me.DataGridView2R.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView2R.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn155, Me.DataGridViewTextBoxColumn156, Me.DataGridViewTextBoxColumn157, Me.DataGridViewTextBoxColumn158, Me.DataGridViewComboBoxColumn10, Me.DataGridViewImageColumn40, Me.DataGridViewImageColumn41, Me.DataGridViewTextBoxColumn159, Me.DataGridViewTextBoxColumn160})
        DataGridViewCellStyle214.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle214.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle214.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle214.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle214.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle214.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle214.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2R.DefaultCellStyle = DataGridViewCellStyle214
        Me.DataGridView2R.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2R.EnableHeadersVisualStyles = False
        Me.DataGridView2R.GridColor = System.Drawing.Color.Black
        Me.DataGridView2R.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2R.Name = "DataGridView2R"
        Me.DataGridView2R.RowHeadersVisible = False
        Me.DataGridView2R.RowHeadersWidth = 10
        Me.DataGridView2R.Size = New System.Drawing.Size(579, 163)
        Me.DataGridView2R.TabIndex = 25
        Me.DataGridView2R.Visible = False
        '
        'DataGridViewTextBoxColumn155
        '
        DataGridViewCellStyle215.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle215.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle215.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn155.DefaultCellStyle = DataGridViewCellStyle215
        Me.DataGridViewTextBoxColumn155.HeaderText = "№"
        Me.DataGridViewTextBoxColumn155.Name = "DataGridViewTextBoxColumn155"
        Me.DataGridViewTextBoxColumn155.ReadOnly = True
        Me.DataGridViewTextBoxColumn155.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn155.ToolTipText = "Номер"
        Me.DataGridViewTextBoxColumn155.Width = 40
        '
        'DataGridViewTextBoxColumn156
        '
        Me.DataGridViewTextBoxColumn156.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle216.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle216.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn156.DefaultCellStyle = DataGridViewCellStyle216
        Me.DataGridViewTextBoxColumn156.HeaderText = "РЕЗЕРВ"
        Me.DataGridViewTextBoxColumn156.Name = "DataGridViewTextBoxColumn156"
        Me.DataGridViewTextBoxColumn156.ReadOnly = True
        Me.DataGridViewTextBoxColumn156.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn156.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn156.ToolTipText = "Резерв проекта"
        '
        'DataGridViewTextBoxColumn157
        '
        DataGridViewCellStyle217.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle217.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle217.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn157.DefaultCellStyle = DataGridViewCellStyle217
        Me.DataGridViewTextBoxColumn157.HeaderText = "Категория"
        Me.DataGridViewTextBoxColumn157.Name = "DataGridViewTextBoxColumn157"
        Me.DataGridViewTextBoxColumn157.ReadOnly = True
        Me.DataGridViewTextBoxColumn157.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn157.ToolTipText = "Категория продукции"
        Me.DataGridViewTextBoxColumn157.Visible = False
        Me.DataGridViewTextBoxColumn157.Width = 200
        '
        'DataGridViewTextBoxColumn158
        '
        DataGridViewCellStyle218.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle218.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle218.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn158.DefaultCellStyle = DataGridViewCellStyle218
        Me.DataGridViewTextBoxColumn158.HeaderText = "Количество"
        Me.DataGridViewTextBoxColumn158.Name = "DataGridViewTextBoxColumn158"
        Me.DataGridViewTextBoxColumn158.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn158.ToolTipText = "Количество"
        '
        'DataGridViewComboBoxColumn10
        '
        DataGridViewCellStyle219.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle219.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle219.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn10.DefaultCellStyle = DataGridViewCellStyle219
        Me.DataGridViewComboBoxColumn10.HeaderText = "Ед. изм."
        Me.DataGridViewComboBoxColumn10.Name = "DataGridViewComboBoxColumn10"
        Me.DataGridViewComboBoxColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewComboBoxColumn10.ToolTipText = "Единица измерения"
        Me.DataGridViewComboBoxColumn10.Width = 80
        '
        'DataGridViewImageColumn40
        '
        DataGridViewCellStyle220.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle220.NullValue = "System.Drawing.Bitmap"
        Me.DataGridViewImageColumn40.DefaultCellStyle = DataGridViewCellStyle220
        Me.DataGridViewImageColumn40.HeaderText = ""
        Me.DataGridViewImageColumn40.Image = CType(resources.GetObject("DataGridViewImageColumn40.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn40.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn40.Name = "DataGridViewImageColumn40"
        Me.DataGridViewImageColumn40.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn40.ToolTipText = "Содержимое спецификации"
        Me.DataGridViewImageColumn40.Width = 30
        '
        'DataGridViewImageColumn41
        '
        DataGridViewCellStyle221.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle221.NullValue = "System.Drawing.Bitmap"
        Me.DataGridViewImageColumn41.DefaultCellStyle = DataGridViewCellStyle221
        Me.DataGridViewImageColumn41.HeaderText = ""
        Me.DataGridViewImageColumn41.Image = CType(resources.GetObject("DataGridViewImageColumn41.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn41.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn41.Name = "DataGridViewImageColumn41"
        Me.DataGridViewImageColumn41.ToolTipText = "Удалить позицию из резерва"
        Me.DataGridViewImageColumn41.Width = 30
        '
        'DataGridViewTextBoxColumn159
        '
        Me.DataGridViewTextBoxColumn159.HeaderText = "Спецификация"
        Me.DataGridViewTextBoxColumn159.Name = "DataGridViewTextBoxColumn159"
        Me.DataGridViewTextBoxColumn159.Visible = False
        '
        'DataGridViewTextBoxColumn160
        '
        Me.DataGridViewTextBoxColumn160.HeaderText = "Фото"
        Me.DataGridViewTextBoxColumn160.Name = "DataGridViewTextBoxColumn160"
        Me.DataGridViewTextBoxColumn160.Visible = False
        '
        'DataGridView130
        '
        Me.DataGridView130.AllowUserToAddRows = False
        Me.DataGridView130.AllowUserToDeleteRows = False
        Me.DataGridView130.AllowUserToResizeRows = False
        Me.DataGridView130.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView130.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView130.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DataGridView130.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle222.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle222.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle222.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle222.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle222.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle222.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle222.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView130.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle222
        Me.DataGridView130.ColumnHeadersHeight = 25
        Me.DataGridView130.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView130.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn68, Me.DataGridViewTextBoxColumn69, Me.DataGridViewTextBoxColumn70, Me.DataGridViewTextBoxColumn71, Me.DataGridViewTextBoxColumn72, Me.DataGridViewTextBoxColumn73, Me.DataGridViewTextBoxColumn74, Me.DataGridViewTextBoxColumn75, Me.DataGridViewImageColumn17, Me.DataGridViewTextBoxColumn76, Me.DataGridViewTextBoxColumn77, Me.DataGridViewImageColumn18, Me.Column72})
        DataGridViewCellStyle223.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle223.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle223.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle223.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle223.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle223.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle223.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView130.DefaultCellStyle = DataGridViewCellStyle223
        Me.DataGridView130.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView130.EnableHeadersVisualStyles = False
        Me.DataGridView130.GridColor = System.Drawing.Color.Black
        Me.DataGridView130.Location = New System.Drawing.Point(0, 30)
        Me.DataGridView130.Name = "DataGridView130"
        Me.DataGridView130.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle224.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle224.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle224.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle224.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle224.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle224.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle224.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView130.RowHeadersDefaultCellStyle = DataGridViewCellStyle224
        Me.DataGridView130.RowHeadersWidth = 30
        Me.DataGridView130.Size = New System.Drawing.Size(1227, 542)
        Me.DataGridView130.TabIndex = 21
        Me.DataGridView130.Visible = False
        '
        'DataGridViewTextBoxColumn68
        '
        Me.DataGridViewTextBoxColumn68.ContextMenuStrip = Me.ContextMenuStrip9
        DataGridViewCellStyle225.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle225.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle225.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn68.DefaultCellStyle = DataGridViewCellStyle225
        Me.DataGridViewTextBoxColumn68.Frozen = True
        Me.DataGridViewTextBoxColumn68.HeaderText = "№"
        Me.DataGridViewTextBoxColumn68.Name = "DataGridViewTextBoxColumn68"
        Me.DataGridViewTextBoxColumn68.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn68.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn68.ToolTipText = "Номер позиции"
        Me.DataGridViewTextBoxColumn68.Width = 50
        '
        'DataGridViewTextBoxColumn69
        '
        Me.DataGridViewTextBoxColumn69.ContextMenuStrip = Me.ContextMenuStrip10
        DataGridViewCellStyle226.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle226.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle226.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn69.DefaultCellStyle = DataGridViewCellStyle226
        Me.DataGridViewTextBoxColumn69.Frozen = True
        Me.DataGridViewTextBoxColumn69.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn69.Name = "DataGridViewTextBoxColumn69"
        Me.DataGridViewTextBoxColumn69.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn69.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn69.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn69.Width = 350
        '
        'DataGridViewTextBoxColumn70
        '
        Me.DataGridViewTextBoxColumn70.ContextMenuStrip = Me.ContextMenuStrip10
        DataGridViewCellStyle227.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle227.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle227.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn70.DefaultCellStyle = DataGridViewCellStyle227
        Me.DataGridViewTextBoxColumn70.Frozen = True
        Me.DataGridViewTextBoxColumn70.HeaderText = "Марка"
        Me.DataGridViewTextBoxColumn70.Name = "DataGridViewTextBoxColumn70"
        Me.DataGridViewTextBoxColumn70.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn70.ToolTipText = "Марка позиции"
        '
        'DataGridViewTextBoxColumn71
        '
        DataGridViewCellStyle228.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle228.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle228.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn71.DefaultCellStyle = DataGridViewCellStyle228
        Me.DataGridViewTextBoxColumn71.Frozen = True
        Me.DataGridViewTextBoxColumn71.HeaderText = "Изготовитель"
        Me.DataGridViewTextBoxColumn71.Name = "DataGridViewTextBoxColumn71"
        Me.DataGridViewTextBoxColumn71.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn71.ToolTipText = "Завод изготовитель"
        Me.DataGridViewTextBoxColumn71.Width = 150
        '
        'DataGridViewTextBoxColumn72
        '
        DataGridViewCellStyle229.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle229.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle229.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn72.DefaultCellStyle = DataGridViewCellStyle229
        Me.DataGridViewTextBoxColumn72.Frozen = True
        Me.DataGridViewTextBoxColumn72.HeaderText = "Ед. изм."
        Me.DataGridViewTextBoxColumn72.Name = "DataGridViewTextBoxColumn72"
        Me.DataGridViewTextBoxColumn72.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn72.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn72.Width = 80
        '
        'DataGridViewTextBoxColumn73
        '
        DataGridViewCellStyle230.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle230.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle230.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn73.DefaultCellStyle = DataGridViewCellStyle230
        Me.DataGridViewTextBoxColumn73.Frozen = True
        Me.DataGridViewTextBoxColumn73.HeaderText = "Кол-во"
        Me.DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        Me.DataGridViewTextBoxColumn73.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn73.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn73.Width = Form1.ALink_INTEGER
        '
        'DataGridViewTextBoxColumn74
        '
        DataGridViewCellStyle231.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle231.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle231.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn74.DefaultCellStyle = DataGridViewCellStyle231
        Me.DataGridViewTextBoxColumn74.Frozen = True
        Me.DataGridViewTextBoxColumn74.HeaderText = "Масса ед., кг"
        Me.DataGridViewTextBoxColumn74.Name = "DataGridViewTextBoxColumn74"
        Me.DataGridViewTextBoxColumn74.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn74.Visible = False
        Me.DataGridViewTextBoxColumn74.Width = 110
        '
        'DataGridViewTextBoxColumn75
        '
        DataGridViewCellStyle232.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle232.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle232.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn75.DefaultCellStyle = DataGridViewCellStyle232
        Me.DataGridViewTextBoxColumn75.HeaderText = "Примечание"
        Me.DataGridViewTextBoxColumn75.Name = "DataGridViewTextBoxColumn75"
        Me.DataGridViewTextBoxColumn75.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn75.Visible = False
        Me.DataGridViewTextBoxColumn75.Width = 120
        '
        'DataGridViewImageColumn17
        '
        Me.DataGridViewImageColumn17.Frozen = True
        Me.DataGridViewImageColumn17.HeaderText = ""
        Me.DataGridViewImageColumn17.Image = CType(resources.GetObject("DataGridViewImageColumn17.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn17.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn17.Name = "DataGridViewImageColumn17"
        Me.DataGridViewImageColumn17.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn17.ToolTipText = "Информация позиции"
        Me.DataGridViewImageColumn17.Width = 30
        '
        'DataGridViewTextBoxColumn76
        '
        Me.DataGridViewTextBoxColumn76.HeaderText = "Код продукции/Артикул"
        Me.DataGridViewTextBoxColumn76.Name = "DataGridViewTextBoxColumn76"
        Me.DataGridViewTextBoxColumn76.Visible = False
        '
        'DataGridViewTextBoxColumn77
        '
        Me.DataGridViewTextBoxColumn77.HeaderText = "Сборочный узел"
        Me.DataGridViewTextBoxColumn77.Name = "DataGridViewTextBoxColumn77"
        Me.DataGridViewTextBoxColumn77.Visible = False
        '
        'DataGridViewImageColumn18
        '
        Me.DataGridViewImageColumn18.Frozen = True
        Me.DataGridViewImageColumn18.HeaderText = ""
        Me.DataGridViewImageColumn18.Image = CType(resources.GetObject("DataGridViewImageColumn18.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn18.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn18.Name = "DataGridViewImageColumn18"
        Me.DataGridViewImageColumn18.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn18.ToolTipText = "Разбить узел"
        Me.DataGridViewImageColumn18.Visible = False
        Me.DataGridViewImageColumn18.Width = 30
        '
        'Column72
        '
        Me.Column72.DividerWidth = 1
        Me.Column72.Frozen = True
        Me.Column72.HeaderText = ""
        Me.Column72.Image = CType(resources.GetObject("Column72.Image"), System.Drawing.Image)
        Me.Column72.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column72.Name = "Column72"
        Me.Column72.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column72.ToolTipText = "Удалить строку/раздел/категорию"
        Me.Column72.Width = 30
        '
        'ToolStrip5
        '
        Me.ToolStrip5.AutoSize = False
        Me.ToolStrip5.BackColor = System.Drawing.Color.Green
        Me.ToolStrip5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton45, Me.ToolStripSeparator27, Me.ToolStripButton18, Me.ToolStripSeparator8, Me.ToolStripButton19, Me.ToolStripSeparator9, Me.ToolStripButton20, Me.ToolStripSeparator12, Me.ToolStripButton26})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 572)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(1227, 30)
        Me.ToolStrip5.TabIndex = 17
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'ToolStripButton45
        '
        Me.ToolStripButton45.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton45.AutoSize = False
        Me.ToolStripButton45.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton45.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton45.Image = CType(resources.GetObject("ToolStripButton45.Image"), System.Drawing.Image)
        Me.ToolStripButton45.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton45.Margin = New System.Windows.Forms.Padding(2, 1, 5, 2)
        Me.ToolStripButton45.Name = "ToolStripButton45"
        Me.ToolStripButton45.Size = New System.Drawing.Size(126, 23)
        Me.ToolStripButton45.Text = "Сохранить в Excel"
        Me.ToolStripButton45.ToolTipText = "Сохранить результат в Excel"
        Me.ToolStripButton45.Visible = False
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator27.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(6, 30)
        Me.ToolStripSeparator27.Visible = False
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton18.AutoSize = False
        Me.ToolStripButton18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton18.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton18.Image = CType(resources.GetObject("ToolStripButton18.Image"), System.Drawing.Image)
        Me.ToolStripButton18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton18.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton18.Name = "ToolStripButton18"
        Me.ToolStripButton18.Size = New System.Drawing.Size(126, 23)
        Me.ToolStripButton18.Text = "Сохранить в Word"
        Me.ToolStripButton18.ToolTipText = "Сохранить результат в Word"
        Me.ToolStripButton18.Visible = False
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
    End Sub

End Class
