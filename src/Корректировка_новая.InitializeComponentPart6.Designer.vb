Partial Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The part of the form's layout between Part5 and Part7: the columns of DataGridView10 and
    ''' the pole number row under it (TabPage11), the lower tab control TabControl2 with the cable
    ''' page (TabPage7) and the wires page (TabPage8: wires, carrier cable and lines of the pole),
    ''' and the font-size context menus.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim Шрифт As New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        '
        'DataGridView10
        '
        Me.DataGridView10.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.DataGridViewCheckBoxColumn2, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewComboBoxColumn3, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewButtonColumn1, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25})
        Me.DataGridView10.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView10.Name = "DataGridView10"
        Me.DataGridView10.RowHeadersVisible = False
        Me.DataGridViewTextBoxColumn7.HeaderText = "№"
        Me.DataGridViewCheckBoxColumn2.HeaderText = ""
        Me.DataGridViewTextBoxColumn8.HeaderText = "Опора"
        Me.DataGridViewComboBoxColumn3.HeaderText = "Провод"
        '
        'TableLayoutPanel61: the pole number
        '
        Me.TableLayoutPanel61.ColumnCount = 2
        Me.TableLayoutPanel61.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel61.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel61.Controls.Add(Me.Label35, 0, 0)
        Me.TableLayoutPanel61.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel61.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel61.Name = "TableLayoutPanel61"
        Me.TableLayoutPanel61.RowCount = 1
        Me.TableLayoutPanel61.Size = New System.Drawing.Size(282, 30)
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Name = "TextBox1"
        '
        'ContextMenuStrip1, ContextMenuStrip3, ContextMenuStrip1T, ContextMenuStrip2P: font size
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripTextBox1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Размер шрифта:"
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripTextBox2})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.ShowImageMargin = False
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "Размер шрифта:"
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ContextMenuStrip1T.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripTextBox1T})
        Me.ContextMenuStrip1T.Name = "ContextMenuStrip1T"
        Me.ContextMenuStrip1T.ShowImageMargin = False
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Text = "Размер шрифта:"
        Me.ContextMenuStrip1V.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem7, Me.ToolStripMenuItem8})
        Me.ContextMenuStrip1V.Name = "ContextMenuStrip1V"
        Me.ContextMenuStrip1V.ShowImageMargin = False
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Text = "Размер шрифта:"
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ContextMenuStrip2P.Name = "ContextMenuStrip2P"
        Me.ContextMenuStrip2P.ShowImageMargin = False
        Me.TextBox10.ContextMenuStrip = Me.ContextMenuStrip3
        Me.TextBox10T.ContextMenuStrip = Me.ContextMenuStrip1T
        Me.TextBox10G.ContextMenuStrip = Me.ContextMenuStrip1G
        Me.TextBox10P.ContextMenuStrip = Me.ContextMenuStrip2P
        Me.TextBox2V.ContextMenuStrip = Me.ContextMenuStripV1
        Me.TextBox3V.ContextMenuStrip = Me.ContextMenuStripV2
        '
        'TabControl2: page 0 for cable elements, page 1 for poles
        '
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage8)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabPage7.Controls.Add(Me.GroupBox13)
        Me.TabPage7.Controls.Add(Me.TableLayoutPanel13)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Text = "Кабель"
        Me.TabPage7.UseVisualStyleBackColor = True
        Me.TabPage8.Controls.Add(Me.SplitContainer2)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Text = "Провода"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'GroupBox13 with DataGridView100, TableLayoutPanel13 with ComboBox7 and Button29
        '
        Me.GroupBox13.Controls.Add(Me.DataGridView100)
        Me.GroupBox13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Text = "Кабели"
        Me.DataGridView100.AllowUserToAddRows = False
        Me.DataGridView100.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView100.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.Column3, Me.DataGridViewImageColumn5})
        Me.DataGridView100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView100.Name = "DataGridView100"
        Me.DataGridView100.RowHeadersVisible = False
        Me.DataGridViewTextBoxColumn5.HeaderText = "Марка кабеля"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Длина, м"
        Me.Column3.HeaderText = "Нагрузка"
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 85.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.ComboBox7, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Button29, 1, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(282, 30)
        Me.ComboBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox7.Font = Шрифт
        Me.ComboBox7.Name = "ComboBox7"
        '
        'SplitContainer2: wires above (Panel1), lines of the pole below (Panel2)
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Panel1.Controls.Add(Me.DataGridView1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel54)
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel62)
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel63)
        Me.TableLayoutPanel62.ColumnCount = 3
        Me.TableLayoutPanel62.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel62.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel62.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel62.Controls.Add(Me.Label1000, 0, 0)
        Me.TableLayoutPanel62.Controls.Add(Me.ComboBox1, 1, 0)
        Me.TableLayoutPanel62.Controls.Add(Me.CheckBox1, 2, 0)
        Me.TableLayoutPanel62.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel62.Name = "TableLayoutPanel62"
        Me.TableLayoutPanel62.RowCount = 1
        Me.TableLayoutPanel62.Size = New System.Drawing.Size(282, 30)
        Me.Label1000.AutoSize = True
        Me.Label1000.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1000.Font = Шрифт
        Me.Label1000.Name = "Label1000"
        Me.Label1000.Text = "Провод/Кабель ВЛ:"
        Me.Label1000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn1, Me.DataGridViewComboBoxColumn2, Me.DataGridViewImageColumn1, Me.DataGridViewTextBoxColumn1})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridViewComboBoxColumn1.HeaderText = "Марка провода"
        Me.DataGridViewComboBoxColumn1.Width = 150
        Me.DataGridViewComboBoxColumn2.HeaderText = "Кол-во"
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.ToolTipText = "Параметры провода!"
        Me.DataGridViewTextBoxColumn1.HeaderText = ""
        Me.DataGridViewTextBoxColumn1.Visible = False
        Me.TableLayoutPanel54.ColumnCount = 2
        Me.TableLayoutPanel54.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel54.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel54.Controls.Add(Me.Label31, 0, 0)
        Me.TableLayoutPanel54.Controls.Add(Me.ComboBox18V, 1, 0)
        Me.TableLayoutPanel54.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel54.Name = "TableLayoutPanel54"
        Me.TableLayoutPanel54.RowCount = 1
        Me.TableLayoutPanel54.Size = New System.Drawing.Size(282, 30)
        Me.Label31.AutoSize = True
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label31.Font = Шрифт
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Несущий трос:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TableLayoutPanel63.ColumnCount = 2
        Me.TableLayoutPanel63.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel63.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel63.Controls.Add(Me.Label2000, 0, 0)
        Me.TableLayoutPanel63.Controls.Add(Me.ComboBox2, 1, 0)
        Me.TableLayoutPanel63.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel63.Name = "TableLayoutPanel63"
        Me.TableLayoutPanel63.RowCount = 1
        Me.TableLayoutPanel63.Size = New System.Drawing.Size(282, 30)
        Me.Label2000.AutoSize = True
        Me.Label2000.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2000.Font = Шрифт
        Me.Label2000.Name = "Label2000"
        Me.Label2000.Text = "Линии на опоре:"
        Me.Label2000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn5, Me.DataGridViewComboBoxColumn6, Me.DataGridViewImageColumn2, Me.DataGridViewTextBoxColumn4})
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridViewComboBoxColumn5.HeaderText = "Линия"
        Me.DataGridViewComboBoxColumn5.Width = 150
        Me.DataGridViewComboBoxColumn6.HeaderText = "Цепь"
        Me.DataGridViewImageColumn2.HeaderText = ""
        Me.DataGridViewTextBoxColumn4.HeaderText = ""
        Me.DataGridViewTextBoxColumn4.Visible = False
        '
        'Timer1: follows the drawing's selection
        '
        Me.Timer1.Interval = 500
    End Sub

End Class
