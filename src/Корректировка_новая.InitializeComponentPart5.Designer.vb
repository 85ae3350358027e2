Partial Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    'Обязательно для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Корректировка_новая))
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView4.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle51.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle51.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle51.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle51.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle51.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle51
        Me.DataGridView4.ColumnHeadersHeight = 25
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewComboBoxColumn7, Me.DataGridViewComboBoxColumn8, Me.Column8, Me.DataGridViewTextBoxColumn3})
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle52.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle52.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle52.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle52.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle52.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView4.DefaultCellStyle = DataGridViewCellStyle52
        Me.DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView4.EnableHeadersVisualStyles = False
        Me.DataGridView4.GridColor = System.Drawing.Color.Black
        Me.DataGridView4.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView4.Margin = New System.Windows.Forms.Padding(0)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.RowHeadersVisible = False
        Me.DataGridView4.RowHeadersWidth = DISTANCE
        Me.DataGridView4.Size = New System.Drawing.Size(264, 36)
        Me.DataGridView4.TabIndex = 9
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.ContextMenuStrip = Me.ContextMenuStripV3
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle53.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle53.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle53
        Me.DataGridViewTextBoxColumn2.HeaderText = "№"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Номер линии"
        Me.DataGridViewTextBoxColumn2.Width = 25
        '
        'ContextMenuStripV3
        '
        Me.ContextMenuStripV3.BackColor = System.Drawing.Color.White
        Me.ContextMenuStripV3.Name = "ContextMenuStrip1"
        Me.ContextMenuStripV3.ShowImageMargin = False
        Me.ContextMenuStripV3.Size = New System.Drawing.Size(36, 4)
        '
        'DataGridViewComboBoxColumn7
        '
        Me.DataGridViewComboBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle54.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle54.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn7.DefaultCellStyle = DataGridViewCellStyle54
        Me.DataGridViewComboBoxColumn7.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DataGridViewComboBoxColumn7.HeaderText = "Нагрузка"
        Me.DataGridViewComboBoxColumn7.Items.AddRange(New Object() {"3-ф.", "1-ф. (ф. №1)", "1-ф. (ф. №2)", "1-ф. (ф. №3)"})
        Me.DataGridViewComboBoxColumn7.Name = "DataGridViewComboBoxColumn7"
        Me.DataGridViewComboBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewComboBoxColumn7.ToolTipText = "Вид нагрузки"
        '
        'DataGridViewComboBoxColumn8
        '
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle55.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle55.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn8.DefaultCellStyle = DataGridViewCellStyle55
        Me.DataGridViewComboBoxColumn8.HeaderText = "P, кВт"
        Me.DataGridViewComboBoxColumn8.Name = "DataGridViewComboBoxColumn8"
        Me.DataGridViewComboBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewComboBoxColumn8.ToolTipText = "Мощность, кВт"
        Me.DataGridViewComboBoxColumn8.Width = 52
        '
        'Column8
        '
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle56.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle56.ForeColor = System.Drawing.Color.Black
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle56
        Me.Column8.HeaderText = "Cos f"
        Me.Column8.Name = "Column8"
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column8.ToolTipText = "Коэффициент мощности"
        Me.Column8.Width = 45
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle57.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle57.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle57.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle57.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle57
        Me.DataGridViewTextBoxColumn3.HeaderText = ""
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Наличие нагрузки на опоре!"
        Me.DataGridViewTextBoxColumn3.Width = 24
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage10.Controls.Add(Me.TableLayoutPanel59)
        Me.TabPage10.Controls.Add(Me.TableLayoutPanel58)
        Me.TabPage10.Controls.Add(Me.TableLayoutPanel57)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(264, 49)
        Me.TabPage10.TabIndex = 1
        Me.TabPage10.Text = "Ответвление"
        '
        'TableLayoutPanel59
        '
        Me.TableLayoutPanel59.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel59.ColumnCount = 4
        Me.TableLayoutPanel59.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel59.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel59.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.0!))
        Me.TableLayoutPanel59.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.0!))
        Me.TableLayoutPanel59.Controls.Add(Me.Label40, 0, 0)
        Me.TableLayoutPanel59.Controls.Add(Me.Label41V, 2, 0)
        Me.TableLayoutPanel59.Controls.Add(Me.TextBox18V, 1, 0)
        Me.TableLayoutPanel59.Controls.Add(Me.TextBox19V, 3, 0)
        Me.TableLayoutPanel59.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel59.Location = New System.Drawing.Point(0, 52)
        Me.TableLayoutPanel59.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel59.Name = "TableLayoutPanel59"
        Me.TableLayoutPanel59.RowCount = 1
        Me.TableLayoutPanel59.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel59.Size = New System.Drawing.Size(264, 26)
        Me.TableLayoutPanel59.TabIndex = 63
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label40.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(2, 2)
        Me.Label40.Margin = New System.Windows.Forms.Padding(2)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(114, 22)
        Me.Label40.TabIndex = 16
        Me.Label40.Text = "Мощность, кВт:"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41V
        '
        Me.Label41V.AutoSize = True
        Me.Label41V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label41V.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label41V.ForeColor = System.Drawing.Color.Black
        Me.Label41V.Location = New System.Drawing.Point(171, 1)
        Me.Label41V.Margin = New System.Windows.Forms.Padding(1)
        Me.Label41V.Name = "Label41V"
        Me.Label41V.Size = New System.Drawing.Size(40, 24)
        Me.Label41V.TabIndex = 18
        Me.Label41V.Text = "cosF:"
        Me.Label41V.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox18V
        '
        Me.TextBox18V.BackColor = System.Drawing.Color.White
        Me.TextBox18V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox18V.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox18V.ForeColor = System.Drawing.Color.Black
        Me.TextBox18V.Location = New System.Drawing.Point(119, 1)
        Me.TextBox18V.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox18V.Name = "TextBox18V"
        Me.TextBox18V.Size = New System.Drawing.Size(50, 22)
        Me.TextBox18V.TabIndex = 17
        Me.TextBox18V.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox19V
        '
        Me.TextBox19V.BackColor = System.Drawing.Color.White
        Me.TextBox19V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox19V.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox19V.ForeColor = System.Drawing.Color.Black
        Me.TextBox19V.Location = New System.Drawing.Point(213, 1)
        Me.TextBox19V.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox19V.Name = "TextBox19V"
        Me.TextBox19V.Size = New System.Drawing.Size(50, 22)
        Me.TextBox19V.TabIndex = 19
        Me.TextBox19V.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel58
        '
        Me.TableLayoutPanel58.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel58.ColumnCount = 2
        Me.TableLayoutPanel58.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel58.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel58.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel58.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel58.Controls.Add(Me.Label39, 0, 0)
        Me.TableLayoutPanel58.Controls.Add(Me.ComboBox17V, 1, 0)
        Me.TableLayoutPanel58.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel58.Location = New System.Drawing.Point(0, 26)
        Me.TableLayoutPanel58.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel58.Name = "TableLayoutPanel58"
        Me.TableLayoutPanel58.RowCount = 1
        Me.TableLayoutPanel58.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel58.Size = New System.Drawing.Size(264, 26)
        Me.TableLayoutPanel58.TabIndex = 62
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label39.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(2, 2)
        Me.Label39.Margin = New System.Windows.Forms.Padding(2)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(94, 22)
        Me.Label39.TabIndex = 14
        Me.Label39.Text = "Вид нагрузки:"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox17V
        '
        Me.ComboBox17V.BackColor = System.Drawing.Color.White
        Me.ComboBox17V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox17V.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox17V.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox17V.ForeColor = System.Drawing.Color.Black
        Me.ComboBox17V.FormattingEnabled = True
        Me.ComboBox17V.Items.AddRange(New Object() {"3-фазное", "1-фазное (фаза №1)", "1-фазное (фаза №2)", "1-фазное (фаза №3)"})
        Me.ComboBox17V.Location = New System.Drawing.Point(106, 1)
        Me.ComboBox17V.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox17V.Name = "ComboBox17V"
        Me.ComboBox17V.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox17V.Size = New System.Drawing.Size(157, 24)
        Me.ComboBox17V.TabIndex = 15
        '
        'TableLayoutPanel57
        '
        Me.TableLayoutPanel57.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel57.ColumnCount = 4
        Me.TableLayoutPanel57.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel57.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 38.0!))
        Me.TableLayoutPanel57.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.0!))
        Me.TableLayoutPanel57.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.0!))
        Me.TableLayoutPanel57.Controls.Add(Me.PictureBox7V, 2, 0)
        Me.TableLayoutPanel57.Controls.Add(Me.Label38, 0, 0)
        Me.TableLayoutPanel57.Controls.Add(Me.ComboBox16V, 1, 0)
        Me.TableLayoutPanel57.Controls.Add(Me.PictureBox8V, 3, 0)
        Me.TableLayoutPanel57.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel57.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel57.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel57.Name = "TableLayoutPanel57"
        Me.TableLayoutPanel57.RowCount = 1
        Me.TableLayoutPanel57.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel57.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel57.Size = New System.Drawing.Size(264, 26)
        Me.TableLayoutPanel57.TabIndex = 61
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label38.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(2, 2)
        Me.Label38.Margin = New System.Windows.Forms.Padding(2)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(92, 22)
        Me.Label38.TabIndex = 11
        Me.Label38.Text = "Номер линии:"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox16V
        '
        Me.ComboBox16V.BackColor = System.Drawing.Color.White
        Me.ComboBox16V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox16V.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox16V.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox16V.ForeColor = System.Drawing.Color.Black
        Me.ComboBox16V.FormattingEnabled = True
        Me.ComboBox16V.Location = New System.Drawing.Point(106, 1)
        Me.ComboBox16V.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox16V.Name = "ComboBox16V"
        Me.ComboBox16V.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox16V.Size = New System.Drawing.Size(98, 24)
        Me.ComboBox16V.TabIndex = 13
        '
        'ToolStrip4
        '
        Me.ToolStrip4.AllowItemReorder = True
        Me.ToolStrip4.AllowMerge = False
        Me.ToolStrip4.AutoSize = False
        Me.ToolStrip4.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip4.ContextMenuStrip = Me.ContextMenuStrip5
        Me.ToolStrip4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip4.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton24, Me.ToolStripSeparator1, Me.ToolStripButton25, Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripSeparator3, Me.ToolStripButton2, Me.ToolStripButton5})
        Me.ToolStrip4.Location = New System.Drawing.Point(2, 384)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip4.Size = New System.Drawing.Size(274, 28)
        Me.ToolStrip4.TabIndex = 62
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ContextMenuStrip5
        '
        Me.ContextMenuStrip5.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem11, Me.ToolStripTextBox7, Me.ToolStripMenuItem12, Me.ToolStripTextBox8, Me.ToolStripMenuItem13, Me.ToolStripTextBox9, Me.ToolStripMenuItem14, Me.ToolStripTextBox10, Me.ToolStripMenuItem15, Me.ToolStripTextBox11, Me.ToolStripMenuItem16, Me.ToolStripTextBox12, Me.ToolStripMenuItem17, Me.ToolStripTextBox13, Me.ToolStripMenuItem18, Me.ToolStripTextBox14, Me.ToolStripMenuItem19, Me.ToolStripTextBox15, Me.ToolStripMenuItem20, Me.ToolStripTextBox16})
        Me.ContextMenuStrip5.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip5.ShowImageMargin = False
        Me.ContextMenuStrip5.Size = New System.Drawing.Size(242, 474)
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem11.Text = "1. Заземление:"
        '
        'ToolStripTextBox7
        '
        Me.ToolStripTextBox7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox7.Name = "ToolStripTextBox7"
        Me.ToolStripTextBox7.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox7.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem12.Text = "2. Разрядник:"
        '
        'ToolStripTextBox8
        '
        Me.ToolStripTextBox8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox8.Name = "ToolStripTextBox8"
        Me.ToolStripTextBox8.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox8.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem13.Text = "3. Ограничитель перенапряжений:"
        '
        'ToolStripTextBox9
        '
        Me.ToolStripTextBox9.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox9.Name = "ToolStripTextBox9"
        Me.ToolStripTextBox9.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox9.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem14.Text = "4. Светильник:"
        '
        'ToolStripTextBox10
        '
        Me.ToolStripTextBox10.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox10.Name = "ToolStripTextBox10"
        Me.ToolStripTextBox10.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox10.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem15.Text = "5. Светильник LED:"
        '
        'ToolStripTextBox11
        '
        Me.ToolStripTextBox11.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox11.Name = "ToolStripTextBox11"
        Me.ToolStripTextBox11.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox11.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem16.Text = "6. Разъединитель:"
        '
        'ToolStripTextBox12
        '
        Me.ToolStripTextBox12.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox12.Name = "ToolStripTextBox12"
        Me.ToolStripTextBox12.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox12.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem17.Text = "7. Заземление переносное:"
        '
        'ToolStripTextBox13
        '
        Me.ToolStripTextBox13.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox13.Name = "ToolStripTextBox13"
        Me.ToolStripTextBox13.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox13.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem18.Text = "8. Муфта концевая:"
        '
        'ToolStripTextBox14
        '
        Me.ToolStripTextBox14.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox14.Name = "ToolStripTextBox14"
        Me.ToolStripTextBox14.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox14.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem19.Text = "9. Дополнительно №1:"
        '
        'ToolStripTextBox15
        '
        Me.ToolStripTextBox15.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox15.Name = "ToolStripTextBox15"
        Me.ToolStripTextBox15.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox15.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem20.Text = "10. Дополнительно №2:"
        '
        'ToolStripTextBox16
        '
        Me.ToolStripTextBox16.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox16.Name = "ToolStripTextBox16"
        Me.ToolStripTextBox16.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox16.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripButton24
        '
        Me.ToolStripButton24.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStripButton24.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton24.Image = CType(resources.GetObject("ToolStripButton24.Image"), System.Drawing.Image)
        Me.ToolStripButton24.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton24.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton24.Name = "ToolStripButton24"
        Me.ToolStripButton24.Size = New System.Drawing.Size(47, 25)
        Me.ToolStripButton24.Text = ".СО"
        Me.ToolStripButton24.ToolTipText = "Спецификация"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripButton25
        '
        Me.ToolStripButton25.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStripButton25.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton25.Image = CType(resources.GetObject("ToolStripButton25.Image"), System.Drawing.Image)
        Me.ToolStripButton25.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton25.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton25.Name = "ToolStripButton25"
        Me.ToolStripButton25.Size = New System.Drawing.Size(23, 25)
        Me.ToolStripButton25.Text = "Пересечение"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 25)
        Me.ToolStripButton3.Text = "Редактор пролёта!"
        Me.ToolStripButton3.ToolTipText = "Редактор пролёта!"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 25)
        Me.ToolStripButton2.Text = "Геометрия опоры!"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 25)
        Me.ToolStripButton5.Text = "Обновить у.о. оборудование!"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel55)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel56)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(2, 221)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(274, 77)
        Me.GroupBox1.TabIndex = 61
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Параметры выноски провода:"
        '
        'TableLayoutPanel55
        '
        Me.TableLayoutPanel55.ColumnCount = 2
        Me.TableLayoutPanel55.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel55.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel55.Controls.Add(Me.ComboBox10V, 0, 0)
        Me.TableLayoutPanel55.Controls.Add(Me.Label34, 0, 0)
        Me.TableLayoutPanel55.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel55.Location = New System.Drawing.Point(3, 46)
        Me.TableLayoutPanel55.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel55.Name = "TableLayoutPanel55"
        Me.TableLayoutPanel55.RowCount = 1
        Me.TableLayoutPanel55.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel55.Size = New System.Drawing.Size(268, 28)
        Me.TableLayoutPanel55.TabIndex = 64
        '
        'ComboBox10V
        '
        Me.ComboBox10V.BackColor = System.Drawing.Color.White
        Me.ComboBox10V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox10V.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10V.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox10V.ForeColor = System.Drawing.Color.Black
        Me.ComboBox10V.FormattingEnabled = True
        Me.ComboBox10V.Items.AddRange(New Object() {"По умолчанию", "Низкое напряжение", "Высокое напряжение"})
        Me.ComboBox10V.Location = New System.Drawing.Point(81, 1)
        Me.ComboBox10V.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox10V.Name = "ComboBox10V"
        Me.ComboBox10V.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox10V.Size = New System.Drawing.Size(186, 26)
        Me.ComboBox10V.TabIndex = DISTANCE
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label34.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(0, 1)
        Me.Label34.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(75, 26)
        Me.Label34.TabIndex = 8
        Me.Label34.Text = "Вид линии:"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel56
        '
        Me.TableLayoutPanel56.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel56.ColumnCount = 5
        Me.TableLayoutPanel56.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel56.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel56.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel56.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel56.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel56.Controls.Add(Me.TableLayoutPanel60, 2, 0)
        Me.TableLayoutPanel56.Controls.Add(Me.Button9V, 3, 0)
        Me.TableLayoutPanel56.Controls.Add(Me.Button8V, 1, 0)
        Me.TableLayoutPanel56.Controls.Add(Me.ButtonHV2, 4, 0)
        Me.TableLayoutPanel56.Controls.Add(Me.Button100, 0, 0)
        Me.TableLayoutPanel56.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel56.Location = New System.Drawing.Point(3, 18)
        Me.TableLayoutPanel56.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel56.Name = "TableLayoutPanel56"
        Me.TableLayoutPanel56.RowCount = 1
        Me.TableLayoutPanel56.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel56.Size = New System.Drawing.Size(268, 28)
        Me.TableLayoutPanel56.TabIndex = 63
        '
        'TableLayoutPanel60
        '
        Me.TableLayoutPanel60.ColumnCount = 2
        Me.TableLayoutPanel60.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel60.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel60.Controls.Add(Me.TextBox4V, 1, 0)
        Me.TableLayoutPanel60.Controls.Add(Me.Label32, 0, 0)
        Me.TableLayoutPanel60.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel60.Location = New System.Drawing.Point(90, 0)
        Me.TableLayoutPanel60.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel60.Name = "TableLayoutPanel60"
        Me.TableLayoutPanel60.RowCount = 1
        Me.TableLayoutPanel60.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel60.Size = New System.Drawing.Size(117, 28)
        Me.TableLayoutPanel60.TabIndex = 64
        '
        'TableLayoutPanel51
        '
        Me.TableLayoutPanel51.ColumnCount = 2
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel51.Controls.Add(Me.ComboBox9V, 0, 0)
        Me.TableLayoutPanel51.Controls.Add(Me.Label19V, 0, 0)
        Me.TableLayoutPanel51.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel51.Location = New System.Drawing.Point(2, 193)
        Me.TableLayoutPanel51.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel51.Name = "TableLayoutPanel51"
        Me.TableLayoutPanel51.RowCount = 1
        Me.TableLayoutPanel51.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel51.Size = New System.Drawing.Size(274, 28)
        Me.TableLayoutPanel51.TabIndex = 59
        '
        'ComboBox9V
        '
        Me.ComboBox9V.BackColor = System.Drawing.Color.White
        Me.ComboBox9V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox9V.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9V.Enabled = False
        Me.ComboBox9V.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox9V.ForeColor = System.Drawing.Color.Black
        Me.ComboBox9V.FormattingEnabled = True
        Me.ComboBox9V.Items.AddRange(New Object() {"Магистральная линия", "Ответвительная линия", "*РАЗНЫЕ*"})
        Me.ComboBox9V.Location = New System.Drawing.Point(83, 1)
        Me.ComboBox9V.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox9V.Name = "ComboBox9V"
        Me.ComboBox9V.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox9V.Size = New System.Drawing.Size(190, 26)
        Me.ComboBox9V.TabIndex = 12
        '
        'Label19V
        '
        Me.Label19V.AutoSize = True
        Me.Label19V.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label19V.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19V.ForeColor = System.Drawing.Color.Black
        Me.Label19V.Location = New System.Drawing.Point(1, 1)
        Me.Label19V.Margin = New System.Windows.Forms.Padding(1)
        Me.Label19V.Name = "Label19V"
        Me.Label19V.Size = New System.Drawing.Size(73, 26)
        Me.Label19V.TabIndex = 8
        Me.Label19V.Text = "Тип линии:"
        Me.Label19V.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel50
        '
        Me.TableLayoutPanel50.ColumnCount = 2
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel50.Controls.Add(Me.ComboBox5V, 0, 0)
        Me.TableLayoutPanel50.Controls.Add(Me.Label13V, 0, 0)
        Me.TableLayoutPanel50.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel50.Location = New System.Drawing.Point(2, 165)
        Me.TableLayoutPanel50.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel50.Name = "TableLayoutPanel50"
        Me.TableLayoutPanel50.RowCount = 1
        Me.TableLayoutPanel50.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel50.Size = New System.Drawing.Size(274, 28)
        Me.TableLayoutPanel50.TabIndex = 58
        '
        'ComboBox5V
        '
        Me.ComboBox5V.BackColor = System.Drawing.Color.White
        Me.ComboBox5V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox5V.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5V.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox5V.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5V.FormattingEnabled = True
        Me.ComboBox5V.Items.AddRange(New Object() {"Проектируемая опора", "Существующая опора", "Демонтируемая опора", "Замена опоры"})
        Me.ComboBox5V.Location = New System.Drawing.Point(83, 1)
        Me.ComboBox5V.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox5V.Name = "ComboBox5V"
        Me.ComboBox5V.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox5V.Size = New System.Drawing.Size(190, 26)
        Me.ComboBox5V.TabIndex = DISTANCE
        '
        'Label13V
        '
        Me.Label13V.AutoSize = True
        Me.Label13V.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label13V.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13V.ForeColor = System.Drawing.Color.Black
        Me.Label13V.Location = New System.Drawing.Point(0, 1)
        Me.Label13V.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.Label13V.Name = "Label13V"
        Me.Label13V.Size = New System.Drawing.Size(78, 26)
        Me.Label13V.TabIndex = 8
        Me.Label13V.Text = "Вид опоры:"
        Me.Label13V.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel53
        '
        Me.TableLayoutPanel53.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel53.ColumnCount = 3
        Me.TableLayoutPanel53.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel53.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel53.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel53.Controls.Add(Me.Label30, 0, 0)
        Me.TableLayoutPanel53.Controls.Add(Me.TextBox3V, 1, 0)
        Me.TableLayoutPanel53.Controls.Add(Me.Button4V, 2, 0)
        Me.TableLayoutPanel53.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel53.Location = New System.Drawing.Point(2, 137)
        Me.TableLayoutPanel53.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel53.Name = "TableLayoutPanel53"
        Me.TableLayoutPanel53.RowCount = 1
        Me.TableLayoutPanel53.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel53.Size = New System.Drawing.Size(274, 28)
        Me.TableLayoutPanel53.TabIndex = 57
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label30.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(1, 1)
        Me.Label30.Margin = New System.Windows.Forms.Padding(1)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(125, 26)
        Me.Label30.TabIndex = 7
        Me.Label30.Text = "Отметка земли, м:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox3V
        '
        Me.TextBox3V.BackColor = System.Drawing.Color.White
        Me.TextBox3V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox3V.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox3V.ForeColor = System.Drawing.Color.Black
        Me.TextBox3V.Location = New System.Drawing.Point(148, 1)
        Me.TextBox3V.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox3V.Name = "TextBox3V"
        Me.TextBox3V.Size = New System.Drawing.Size(98, 25)
        Me.TextBox3V.TabIndex = 4
        Me.TextBox3V.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel52
        '
        Me.TableLayoutPanel52.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel52.ColumnCount = 4
        Me.TableLayoutPanel52.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel52.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel52.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel52.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel52.Controls.Add(Me.ButtonHV, 3, 0)
        Me.TableLayoutPanel52.Controls.Add(Me.Button7V, 1, 0)
        Me.TableLayoutPanel52.Controls.Add(Me.Label7V, 0, 0)
        Me.TableLayoutPanel52.Controls.Add(Me.TextBox2V, 2, 0)
        Me.TableLayoutPanel52.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel52.Location = New System.Drawing.Point(2, 109)
        Me.TableLayoutPanel52.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel52.Name = "TableLayoutPanel52"
        Me.TableLayoutPanel52.RowCount = 1
        Me.TableLayoutPanel52.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel52.Size = New System.Drawing.Size(274, 28)
        Me.TableLayoutPanel52.TabIndex = 56
        '
        'TextBox2V
        '
        Me.TextBox2V.BackColor = System.Drawing.Color.White
        Me.TextBox2V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox2V.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox2V.ForeColor = System.Drawing.Color.Black
        Me.TextBox2V.Location = New System.Drawing.Point(148, 1)
        Me.TextBox2V.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox2V.Name = "TextBox2V"
        Me.TextBox2V.Size = New System.Drawing.Size(98, 25)
        Me.TextBox2V.TabIndex = 3
        Me.TextBox2V.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel49
        '
        Me.TableLayoutPanel49.ColumnCount = 2
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel49.Controls.Add(Me.ComboBox4V, 0, 0)
        Me.TableLayoutPanel49.Controls.Add(Me.Label6V, 0, 0)
        Me.TableLayoutPanel49.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel49.Location = New System.Drawing.Point(2, 81)
        Me.TableLayoutPanel49.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel49.Name = "TableLayoutPanel49"
        Me.TableLayoutPanel49.RowCount = 1
        Me.TableLayoutPanel49.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel49.Size = New System.Drawing.Size(274, 28)
        Me.TableLayoutPanel49.TabIndex = 18
        '
        'ComboBox4V
        '
        Me.ComboBox4V.BackColor = System.Drawing.Color.White
        Me.ComboBox4V.ContextMenuStrip = Me.ContextMenuStrip7
        Me.ComboBox4V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox4V.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4V.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox4V.ForeColor = System.Drawing.Color.Black
        Me.ComboBox4V.FormattingEnabled = True
        Me.ComboBox4V.Location = New System.Drawing.Point(83, 1)
        Me.ComboBox4V.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox4V.Name = "ComboBox4V"
        Me.ComboBox4V.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox4V.Size = New System.Drawing.Size(190, 26)
        Me.ComboBox4V.TabIndex = 9
        '
        'ContextMenuStrip7
        '
        Me.ContextMenuStrip7.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem22})
        Me.ContextMenuStrip7.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip7.Size = New System.Drawing.Size(140, 26)
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem22.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem22.Image = CType(resources.GetObject("ToolStripMenuItem22.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(139, 22)
        Me.ToolStripMenuItem22.Text = "Открыть БД"
        '
        'Label6V
        '
        Me.Label6V.AutoSize = True
        Me.Label6V.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label6V.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6V.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6V.ForeColor = System.Drawing.Color.Black
        Me.Label6V.Location = New System.Drawing.Point(1, 1)
        Me.Label6V.Margin = New System.Windows.Forms.Padding(1)
        Me.Label6V.Name = "Label6V"
        Me.Label6V.Size = New System.Drawing.Size(50, 26)
        Me.Label6V.TabIndex = 8
        Me.Label6V.Text = "Опора:"
        Me.Label6V.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel48
        '
        Me.TableLayoutPanel48.ColumnCount = 2
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel48.Controls.Add(Me.ComboBox3V, 0, 0)
        Me.TableLayoutPanel48.Controls.Add(Me.Label5V, 0, 0)
        Me.TableLayoutPanel48.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel48.Location = New System.Drawing.Point(2, 53)
        Me.TableLayoutPanel48.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel48.Name = "TableLayoutPanel48"
        Me.TableLayoutPanel48.RowCount = 1
        Me.TableLayoutPanel48.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel48.Size = New System.Drawing.Size(274, 28)
        Me.TableLayoutPanel48.TabIndex = 17
        '
        'ComboBox3V
        '
        Me.ComboBox3V.BackColor = System.Drawing.Color.White
        Me.ComboBox3V.ContextMenuStrip = Me.ContextMenuStrip6
        Me.ComboBox3V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox3V.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3V.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox3V.ForeColor = System.Drawing.Color.Black
        Me.ComboBox3V.FormattingEnabled = True
        Me.ComboBox3V.Location = New System.Drawing.Point(83, 1)
        Me.ComboBox3V.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox3V.Name = "ComboBox3V"
        Me.ComboBox3V.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox3V.Size = New System.Drawing.Size(190, 26)
        Me.ComboBox3V.Sorted = True
        Me.ComboBox3V.TabIndex = 9
        '
        'ContextMenuStrip6
        '
        Me.ContextMenuStrip6.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem21})
        Me.ContextMenuStrip6.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip6.Size = New System.Drawing.Size(140, 26)
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem21.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem21.Image = CType(resources.GetObject("ToolStripMenuItem21.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(139, 22)
        Me.ToolStripMenuItem21.Text = "Открыть БД"
        '
        'Label5V
        '
        Me.Label5V.AutoSize = True
        Me.Label5V.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5V.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label5V.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5V.ForeColor = System.Drawing.Color.Black
        Me.Label5V.Location = New System.Drawing.Point(1, 1)
        Me.Label5V.Margin = New System.Windows.Forms.Padding(1)
        Me.Label5V.Name = "Label5V"
        Me.Label5V.Size = New System.Drawing.Size(57, 26)
        Me.Label5V.TabIndex = 8
        Me.Label5V.Text = "Проект:"
        Me.Label5V.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel47
        '
        Me.TableLayoutPanel47.ColumnCount = 2
        Me.TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel47.Controls.Add(Me.Button3V, 1, 0)
        Me.TableLayoutPanel47.Controls.Add(Me.TextBox6V, 0, 0)
        Me.TableLayoutPanel47.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel47.Location = New System.Drawing.Point(2, 26)
        Me.TableLayoutPanel47.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel47.Name = "TableLayoutPanel47"
        Me.TableLayoutPanel47.RowCount = 1
        Me.TableLayoutPanel47.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel47.Size = New System.Drawing.Size(274, 27)
        Me.TableLayoutPanel47.TabIndex = DISTANCE
        '
        'TextBox6V
        '
        Me.TextBox6V.BackColor = System.Drawing.Color.White
        Me.TextBox6V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox6V.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox6V.Location = New System.Drawing.Point(1, 1)
        Me.TextBox6V.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox6V.Name = "TextBox6V"
        Me.TextBox6V.ReadOnly = True
        Me.TextBox6V.Size = New System.Drawing.Size(245, 25)
        Me.TextBox6V.TabIndex = 1
        Me.TextBox6V.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel46
        '
        Me.TableLayoutPanel46.ColumnCount = 1
        Me.TableLayoutPanel46.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel46.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel46.Controls.Add(Me.Label9V, 0, 0)
        Me.TableLayoutPanel46.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel46.Location = New System.Drawing.Point(2, 1)
        Me.TableLayoutPanel46.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel46.Name = "TableLayoutPanel46"
        Me.TableLayoutPanel46.RowCount = 1
        Me.TableLayoutPanel46.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel46.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel46.Size = New System.Drawing.Size(274, 25)
        Me.TableLayoutPanel46.TabIndex = 2
        '
        'Label9V
        '
        Me.Label9V.AutoSize = True
        Me.Label9V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9V.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9V.ForeColor = System.Drawing.Color.Black
        Me.Label9V.Location = New System.Drawing.Point(1, 1)
        Me.Label9V.Margin = New System.Windows.Forms.Padding(1)
        Me.Label9V.Name = "Label9V"
        Me.Label9V.Size = New System.Drawing.Size(272, 23)
        Me.Label9V.TabIndex = 3
        Me.Label9V.Text = "Имя воздушной линии/трассы:"
        Me.Label9V.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.DataGridView10)
        Me.TabPage11.Controls.Add(Me.TableLayoutPanel61)
        Me.TabPage11.Location = New System.Drawing.Point(4, 26)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(282, 416)
        Me.TabPage11.TabIndex = 6
        Me.TabPage11.Text = "ВЛ23"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'DataGridView10
        '
        Me.DataGridView10.AllowUserToAddRows = False
        Me.DataGridView10.AllowUserToDeleteRows = False
        Me.DataGridView10.AllowUserToResizeRows = False
        DataGridViewCellStyle58.BackColor = System.Drawing.Color.White
        Me.DataGridView10.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle58
        Me.DataGridView10.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView10.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle60.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle60.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle60.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle60.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle60.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle60.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView10.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridView10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    End Sub

End Class
