Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart10()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Dim DataGridViewCellStyle800 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle801 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle802 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle803 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle804 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle805 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle806 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle807 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle808 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle809 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle810 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle811 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle812 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle813 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle814 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle815 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle816 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle817 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle818 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle819 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle820 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle821 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle822 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle823 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle824 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle825 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle826 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle827 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TextBox1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ComboBox1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label8)
        Me.SplitContainer2.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitContainer2.Panel2MinSize = 300
        Me.SplitContainer2.Size = New System.Drawing.Size(422, 455)
        Me.SplitContainer2.SplitterDistance = 75
        Me.SplitContainer2.SplitterWidth = 3
        Me.SplitContainer2.TabIndex = 5
        '
        'TextBox15
        '
        Me.TextBox15.BackColor = System.Drawing.Color.White
        Me.TextBox15.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox15.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox15.ForeColor = System.Drawing.Color.Black
        Me.TextBox15.Location = New System.Drawing.Point(208, 420)
        Me.TextBox15.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox15.ShortcutsEnabled = False
        Me.TextBox15.Size = New System.Drawing.Size(100, 26)
        Me.TextBox15.TabIndex = 48
        Me.TextBox15.Text = "-5"
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(149, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItem1.Text = "Информация"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label34.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(6, 401)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(282, 19)
        Me.Label34.TabIndex = 47
        Me.Label34.Text = "Температура при гололеде и ветре, гр.С:"
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox6.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox6.ForeColor = System.Drawing.Color.Black
        Me.TextBox6.Location = New System.Drawing.Point(193, 365)
        Me.TextBox6.MaximumSize = New System.Drawing.Size(200, 25)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox6.ShortcutsEnabled = False
        Me.TextBox6.Size = New System.Drawing.Size(115, 26)
        Me.TextBox6.TabIndex = 46
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox2
        '
        Me.ComboBox2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ComboBox2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ComboBox2.BackColor = System.Drawing.Color.White
        Me.ComboBox2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ComboBox2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(153, 177)
        Me.ComboBox2.MaxDropDownItems = 10
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(155, 27)
        Me.ComboBox2.TabIndex = 28
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.ContextMenuStrip = Me.ContextMenuStrip1
        Me.RadioButton3.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton3.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton3.ForeColor = System.Drawing.Color.White
        Me.RadioButton3.Location = New System.Drawing.Point(3, 233)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.RadioButton3.Size = New System.Drawing.Size(412, 21)
        Me.RadioButton3.TabIndex = 37
        Me.RadioButton3.Text = "Выбрать зону согласно ПУЭ"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label9.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(6, 371)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(122, 19)
        Me.Label9.TabIndex = 45
        Me.Label9.Text = "Стенка льда, мм:"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.RadioButton2.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton2.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton2.ForeColor = System.Drawing.Color.White
        Me.RadioButton2.Location = New System.Drawing.Point(3, 207)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Padding = New System.Windows.Forms.Padding(10, 0, 0, 5)
        Me.RadioButton2.Size = New System.Drawing.Size(412, 26)
        Me.RadioButton2.TabIndex = 38
        Me.RadioButton2.Text = "Установить параметры ""вручную"""
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox5.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox5.ForeColor = System.Drawing.Color.Black
        Me.TextBox5.Location = New System.Drawing.Point(193, 335)
        Me.TextBox5.MaximumSize = New System.Drawing.Size(200, 25)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox5.ShortcutsEnabled = False
        Me.TextBox5.Size = New System.Drawing.Size(115, 26)
        Me.TextBox5.TabIndex = 44
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.RadioButton1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton1.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton1.ForeColor = System.Drawing.Color.White
        Me.RadioButton1.Location = New System.Drawing.Point(3, 181)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Padding = New System.Windows.Forms.Padding(10, 0, 0, 5)
        Me.RadioButton1.Size = New System.Drawing.Size(412, 26)
        Me.RadioButton1.TabIndex = 36
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Выбрать регион"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label7.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(6, 341)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(168, 19)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Ветровое давление, Па:"
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox3.ForeColor = System.Drawing.Color.Black
        Me.TextBox3.Location = New System.Drawing.Point(3, 156)
        Me.TextBox3.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 25)
        Me.TextBox3.TabIndex = 35
        Me.TextBox3.Text = "10"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.White
        Me.TextBox4.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox4.ForeColor = System.Drawing.Color.Black
        Me.TextBox4.Location = New System.Drawing.Point(193, 305)
        Me.TextBox4.MaximumSize = New System.Drawing.Size(200, 25)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox4.ShortcutsEnabled = False
        Me.TextBox4.Size = New System.Drawing.Size(115, 26)
        Me.TextBox4.TabIndex = 42
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(6, 253)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 19)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Район по ветру"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label6.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(6, 311)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(144, 19)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Скорость ветра, м/с:"
        '
        'ComboBox4
        '
        Me.ComboBox4.BackColor = System.Drawing.Color.White
        Me.ComboBox4.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"I", "II", "III", "IV", "V", "VI", "VII", "Особый", " "})
        Me.ComboBox4.Location = New System.Drawing.Point(7, 274)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(109, 27)
        Me.ComboBox4.TabIndex = 17
        '
        'ComboBox3
        '
        Me.ComboBox3.BackColor = System.Drawing.Color.White
        Me.ComboBox3.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"I", "II", "III", "IV", "V", "VI", "VII", "Особый", " "})
        Me.ComboBox3.Location = New System.Drawing.Point(193, 274)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(115, 27)
        Me.ComboBox3.TabIndex = 40
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(3, 137)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(298, 19)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Среднегодовая температура воздуха, гр. С:"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox2.ForeColor = System.Drawing.Color.Black
        Me.TextBox2.Location = New System.Drawing.Point(3, 112)
        Me.TextBox2.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 25)
        Me.TextBox2.TabIndex = 33
        Me.TextBox2.Text = "-50"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(175, 253)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 19)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "Район по гололеду"
        '
        'TextBox34
        '
        Me.TextBox34.BackColor = System.Drawing.Color.White
        Me.TextBox34.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox34.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox34.ForeColor = System.Drawing.Color.Black
        Me.TextBox34.Location = New System.Drawing.Point(7, 420)
        Me.TextBox34.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox34.ShortcutsEnabled = False
        Me.TextBox34.Size = New System.Drawing.Size(100, 26)
        Me.TextBox34.TabIndex = 36
        Me.TextBox34.Text = "-5"
        Me.TextBox34.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(3, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(292, 19)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Минимальная температура воздуха, гр. С:"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(3, 68)
        Me.TextBox1.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.ShortcutsEnabled = False
        Me.TextBox1.Size = New System.Drawing.Size(100, 25)
        Me.TextBox1.TabIndex = 31
        Me.TextBox1.Text = "50"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(3, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(295, 19)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Максимальная температура воздуха, гр. С:"
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.Color.White
        Me.ComboBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ComboBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"A", "B", "C"})
        Me.ComboBox1.Location = New System.Drawing.Point(3, 22)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(412, 27)
        Me.ComboBox1.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(3, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(231, 19)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Тип местности по ПУЭ (п.2.5.6):"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Green
        Me.GroupBox4.Controls.Add(Me.RichTextBox1)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.White
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(418, 62)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Информация"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(3, 22)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(412, 37)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'TabPage28
        '
        Me.TabPage28.BackColor = System.Drawing.Color.Green
        Me.TabPage28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage28.Controls.Add(Me.DataGridView14)
        Me.TabPage28.ForeColor = System.Drawing.Color.Black
        Me.TabPage28.Location = New System.Drawing.Point(4, 28)
        Me.TabPage28.Name = "TabPage28"
        Me.TabPage28.Size = New System.Drawing.Size(426, 528)
        Me.TabPage28.TabIndex = 1
        Me.TabPage28.Text = "Параметры линии"
        '
        'DataGridView14
        '
        Me.DataGridView14.AllowUserToAddRows = False
        Me.DataGridView14.AllowUserToDeleteRows = False
        Me.DataGridView14.AllowUserToResizeRows = False
        DataGridViewCellStyle800.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView14.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle800
        Me.DataGridView14.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView14.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle801.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle801.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle801.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle801.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle801.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle801.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle801.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView14.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle801
        Me.DataGridView14.ColumnHeadersHeight = 25
        Me.DataGridView14.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView14.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn50, Me.DataGridViewTextBoxColumn51})
        DataGridViewCellStyle802.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle802.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle802.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle802.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle802.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle802.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle802.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView14.DefaultCellStyle = DataGridViewCellStyle802
        Me.DataGridView14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView14.EnableHeadersVisualStyles = False
        Me.DataGridView14.GridColor = System.Drawing.Color.Black
        Me.DataGridView14.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView14.Name = "DataGridView14"
        Me.DataGridView14.RowHeadersVisible = False
        Me.DataGridView14.RowHeadersWidth = 10
        Me.DataGridView14.Size = New System.Drawing.Size(422, 524)
        Me.DataGridView14.TabIndex = 20
        '
        'DataGridViewTextBoxColumn50
        '
        Me.DataGridViewTextBoxColumn50.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle803.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle803.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle803.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn50.DefaultCellStyle = DataGridViewCellStyle803
        Me.DataGridViewTextBoxColumn50.HeaderText = "Параметры линии"
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        Me.DataGridViewTextBoxColumn50.ReadOnly = True
        Me.DataGridViewTextBoxColumn50.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn50.ToolTipText = "Параметры линии"
        '
        'DataGridViewTextBoxColumn51
        '
        DataGridViewCellStyle804.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle804.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle804.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle804.NullValue = Nothing
        Me.DataGridViewTextBoxColumn51.DefaultCellStyle = DataGridViewCellStyle804
        Me.DataGridViewTextBoxColumn51.HeaderText = "Значание"
        Me.DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        Me.DataGridViewTextBoxColumn51.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn51.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage11.Controls.Add(Me.TabControl5)
        Me.TabPage11.Location = New System.Drawing.Point(4, 28)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(1151, 574)
        Me.TabPage11.TabIndex = 1
        Me.TabPage11.Text = "Результаты расчета"
        '
        'TabControl5
        '
        Me.TabControl5.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.TabControl5.Controls.Add(Me.TabPage12)
        Me.TabControl5.Controls.Add(Me.TabPage13)
        Me.TabControl5.Controls.Add(Me.TabPage14)
        Me.TabControl5.Controls.Add(Me.TabPage22)
        Me.TabControl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl5.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabControl5.HotTrack = True
        Me.TabControl5.Location = New System.Drawing.Point(3, 3)
        Me.TabControl5.Multiline = True
        Me.TabControl5.Name = "TabControl5"
        Me.TabControl5.SelectedIndex = 0
        Me.TabControl5.Size = New System.Drawing.Size(1141, 564)
        Me.TabControl5.TabIndex = 21
        '
        'TabPage12
        '
        Me.TabPage12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage12.Controls.Add(Me.SplitContainer12)
        Me.TabPage12.ForeColor = System.Drawing.Color.Black
        Me.TabPage12.Location = New System.Drawing.Point(4, 4)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(1109, 556)
        Me.TabPage12.TabIndex = 0
        Me.TabPage12.Text = "Характеристики"
        '
        'SplitContainer12
        '
        Me.SplitContainer12.BackColor = System.Drawing.Color.White
        Me.SplitContainer12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer12.ForeColor = System.Drawing.Color.Black
        Me.SplitContainer12.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer12.Name = "SplitContainer12"
        Me.SplitContainer12.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer12.Panel1
        '
        Me.SplitContainer12.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer12.Panel1.Controls.Add(Me.DataGridView11)
        Me.SplitContainer12.Panel1MinSize = 30
        '
        'SplitContainer12.Panel2
        '
        Me.SplitContainer12.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer12.Panel2.Controls.Add(Me.DataGridView12)
        Me.SplitContainer12.Size = New System.Drawing.Size(1099, 546)
        Me.SplitContainer12.SplitterDistance = 330
        Me.SplitContainer12.SplitterWidth = 3
        Me.SplitContainer12.TabIndex = 21
        '
        'DataGridView11
        '
        Me.DataGridView11.AllowUserToAddRows = False
        Me.DataGridView11.AllowUserToDeleteRows = False
        Me.DataGridView11.AllowUserToResizeRows = False
        DataGridViewCellStyle805.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView11.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle805
        Me.DataGridView11.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView11.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle806.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle806.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle806.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle806.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle806.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle806.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle806.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView11.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle806
        Me.DataGridView11.ColumnHeadersHeight = 25
        Me.DataGridView11.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView11.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn46, Me.DataGridViewTextBoxColumn47})
        Me.DataGridView11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView11.EnableHeadersVisualStyles = False
        Me.DataGridView11.GridColor = System.Drawing.Color.Black
        Me.DataGridView11.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView11.Name = "DataGridView11"
        Me.DataGridView11.RowHeadersVisible = False
        Me.DataGridView11.RowHeadersWidth = 10
        Me.DataGridView11.Size = New System.Drawing.Size(1095, 326)
        Me.DataGridView11.TabIndex = 20
        '
        'DataGridViewTextBoxColumn46
        '
        Me.DataGridViewTextBoxColumn46.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle807.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle807.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle807.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn46.DefaultCellStyle = DataGridViewCellStyle807
        Me.DataGridViewTextBoxColumn46.HeaderText = "Параметр"
        Me.DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        Me.DataGridViewTextBoxColumn46.ReadOnly = True
        Me.DataGridViewTextBoxColumn46.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn46.ToolTipText = "Параметр кабеля / провода"
        '
        'DataGridViewTextBoxColumn47
        '
        DataGridViewCellStyle808.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle808.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle808.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle808.NullValue = Nothing
        Me.DataGridViewTextBoxColumn47.DefaultCellStyle = DataGridViewCellStyle808
        Me.DataGridViewTextBoxColumn47.HeaderText = "Значание"
        Me.DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        Me.DataGridViewTextBoxColumn47.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn47.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn47.Width = 150
        '
        'DataGridView12
        '
        Me.DataGridView12.AllowUserToAddRows = False
        Me.DataGridView12.AllowUserToDeleteRows = False
        Me.DataGridView12.AllowUserToResizeRows = False
        DataGridViewCellStyle809.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView12.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle809
        Me.DataGridView12.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView12.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle810.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle810.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle810.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle810.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle810.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle810.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle810.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView12.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle810
        Me.DataGridView12.ColumnHeadersHeight = 25
        Me.DataGridView12.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView12.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn48, Me.Column22, Me.DataGridViewTextBoxColumn49, Me.Column23, Me.Column24, Me.Column25})
        DataGridViewCellStyle811.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle811.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle811.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle811.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle811.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle811.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle811.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView12.DefaultCellStyle = DataGridViewCellStyle811
        Me.DataGridView12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView12.EnableHeadersVisualStyles = False
        Me.DataGridView12.GridColor = System.Drawing.Color.Black
        Me.DataGridView12.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView12.Name = "DataGridView12"
        Me.DataGridView12.RowHeadersVisible = False
        Me.DataGridView12.RowHeadersWidth = 10
        Me.DataGridView12.Size = New System.Drawing.Size(1095, 209)
        Me.DataGridView12.TabIndex = 21
        '
        'DataGridViewTextBoxColumn48
        '
        Me.DataGridViewTextBoxColumn48.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle812.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle812.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle812.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn48.DefaultCellStyle = DataGridViewCellStyle812
        Me.DataGridViewTextBoxColumn48.HeaderText = "Климатические режимы"
        Me.DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        Me.DataGridViewTextBoxColumn48.ReadOnly = True
        Me.DataGridViewTextBoxColumn48.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn48.ToolTipText = "Климатические режимы"
        '
        'Column22
        '
        DataGridViewCellStyle813.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle813.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle813.ForeColor = System.Drawing.Color.Black
        Me.Column22.DefaultCellStyle = DataGridViewCellStyle813
        Me.Column22.HeaderText = "Температура, гр.С"
        Me.Column22.Name = "Column22"
        Me.Column22.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column22.Width = 150
        '
        'DataGridViewTextBoxColumn49
        '
        DataGridViewCellStyle814.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle814.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle814.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle814.NullValue = Nothing
        Me.DataGridViewTextBoxColumn49.DefaultCellStyle = DataGridViewCellStyle814
        Me.DataGridViewTextBoxColumn49.HeaderText = "Напряжение в проводе, Н/мм2"
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        Me.DataGridViewTextBoxColumn49.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn49.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn49.ToolTipText = "Напряжение в проводе, Н/мм2"
        Me.DataGridViewTextBoxColumn49.Width = 250
        '
        'Column23
        '
        DataGridViewCellStyle815.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle815.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle815.ForeColor = System.Drawing.Color.Black
        Me.Column23.DefaultCellStyle = DataGridViewCellStyle815
        Me.Column23.HeaderText = "Нагрузка, Н/м"
        Me.Column23.Name = "Column23"
        Me.Column23.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column23.ToolTipText = "Нагрузка действующая на кабель, Н/м"
        Me.Column23.Width = 150
        '
        'Column24
        '
        DataGridViewCellStyle816.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle816.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle816.ForeColor = System.Drawing.Color.Black
        Me.Column24.DefaultCellStyle = DataGridViewCellStyle816
        Me.Column24.HeaderText = "Стрела провеса, м"
        Me.Column24.Name = "Column24"
        Me.Column24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column24.ToolTipText = "Стрела провеса провода ,м"
        Me.Column24.Width = 150
        '
        'Column25
        '
        DataGridViewCellStyle817.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle817.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle817.ForeColor = System.Drawing.Color.Black
        Me.Column25.DefaultCellStyle = DataGridViewCellStyle817
        Me.Column25.HeaderText = "Габарит, м"
        Me.Column25.Name = "Column25"
        Me.Column25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column25.ToolTipText = "Минимальное расстояние от провода до земли, м"
        '
        'TabPage13
        '
        Me.TabPage13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage13.Controls.Add(Me.DataGridView15)
        Me.TabPage13.ForeColor = System.Drawing.Color.Black
        Me.TabPage13.Location = New System.Drawing.Point(4, 4)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage13.Size = New System.Drawing.Size(1109, 556)
        Me.TabPage13.TabIndex = 1
        Me.TabPage13.Text = "Монтажная таблица"
        '
        'DataGridView15
        '
        Me.DataGridView15.AllowUserToAddRows = False
        Me.DataGridView15.AllowUserToDeleteRows = False
        Me.DataGridView15.AllowUserToResizeRows = False
        DataGridViewCellStyle818.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView15.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle818
        Me.DataGridView15.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView15.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle819.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle819.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle819.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle819.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle819.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle819.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle819.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView15.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle819
        Me.DataGridView15.ColumnHeadersHeight = 25
        Me.DataGridView15.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView15.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn52})
        DataGridViewCellStyle820.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle820.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle820.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle820.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle820.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle820.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle820.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView15.DefaultCellStyle = DataGridViewCellStyle820
        Me.DataGridView15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView15.EnableHeadersVisualStyles = False
        Me.DataGridView15.GridColor = System.Drawing.Color.Black
        Me.DataGridView15.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView15.Name = "DataGridView15"
        Me.DataGridView15.RowHeadersVisible = False
        Me.DataGridView15.RowHeadersWidth = 10
        Me.DataGridView15.Size = New System.Drawing.Size(1099, 546)
        Me.DataGridView15.TabIndex = 21
        '
        'DataGridViewTextBoxColumn52
        '
        Me.DataGridViewTextBoxColumn52.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle821.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle821.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle821.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn52.DefaultCellStyle = DataGridViewCellStyle821
        Me.DataGridViewTextBoxColumn52.HeaderText = "Параметр"
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        Me.DataGridViewTextBoxColumn52.ReadOnly = True
        Me.DataGridViewTextBoxColumn52.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn52.ToolTipText = "Параметр кабеля / провода"
        '
        'TabPage14
        '
        Me.TabPage14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage14.Controls.Add(Me.DataGridView16)
        Me.TabPage14.Controls.Add(Me.Button7)
        Me.TabPage14.Controls.Add(Me.TextBox36)
        Me.TabPage14.Controls.Add(Me.TextBox35)
        Me.TabPage14.Controls.Add(Me.TrackBar1)
        Me.TabPage14.Controls.Add(Me.PictureBox1)
        Me.TabPage14.ForeColor = System.Drawing.Color.Black
        Me.TabPage14.Location = New System.Drawing.Point(4, 4)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage14.Size = New System.Drawing.Size(1109, 556)
        Me.TabPage14.TabIndex = 2
        Me.TabPage14.Text = "Редактор пролета"
        '
        'DataGridView16
        '
        Me.DataGridView16.AllowUserToAddRows = False
        Me.DataGridView16.AllowUserToDeleteRows = False
        Me.DataGridView16.AllowUserToResizeRows = False
        DataGridViewCellStyle822.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView16.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle822
        Me.DataGridView16.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView16.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle823.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle823.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle823.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle823.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle823.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle823.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle823.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView16.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle823
        Me.DataGridView16.ColumnHeadersHeight = 25
        Me.DataGridView16.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView16.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn53, Me.DataGridViewTextBoxColumn54, Me.Column26})
        DataGridViewCellStyle824.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle824.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle824.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle824.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle824.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle824.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle824.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView16.DefaultCellStyle = DataGridViewCellStyle824
        Me.DataGridView16.EnableHeadersVisualStyles = False
        Me.DataGridView16.GridColor = System.Drawing.Color.Black
        Me.DataGridView16.Location = New System.Drawing.Point(192, 77)
        Me.DataGridView16.Name = "DataGridView16"
        Me.DataGridView16.RowHeadersVisible = False
        Me.DataGridView16.RowHeadersWidth = 10
        Me.DataGridView16.Size = New System.Drawing.Size(725, 48)
        Me.DataGridView16.TabIndex = 21
        Me.DataGridView16.Visible = False
        '
        'DataGridViewTextBoxColumn53
        '
        Me.DataGridViewTextBoxColumn53.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle825.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle825.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle825.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn53.DefaultCellStyle = DataGridViewCellStyle825
        Me.DataGridViewTextBoxColumn53.HeaderText = "Параметр"
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        Me.DataGridViewTextBoxColumn53.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn53.ToolTipText = "Параметр кабеля / провода"
        '
        'DataGridViewTextBoxColumn54
        '
        DataGridViewCellStyle826.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle826.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle826.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle826.NullValue = Nothing
        Me.DataGridViewTextBoxColumn54.DefaultCellStyle = DataGridViewCellStyle826
        Me.DataGridViewTextBoxColumn54.HeaderText = "Значание"
        Me.DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        Me.DataGridViewTextBoxColumn54.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn54.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn54.Width = 200
        '
        'Column26
        '
        DataGridViewCellStyle827.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle827.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle827.ForeColor = System.Drawing.Color.Black
        Me.Column26.DefaultCellStyle = DataGridViewCellStyle827
        Me.Column26.HeaderText = "Column26"
        Me.Column26.Name = "Column26"
        Me.Column26.ReadOnly = True
        Me.Column26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column26.Width = 150
        '
        'Button7
        '
        Me.Button7.BackgroundImage = CType(resources.GetObject("Button7.BackgroundImage"), System.Drawing.Image)
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7.Location = New System.Drawing.Point(195, 428)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(25, 25)
        Me.Button7.TabIndex = 4
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'TextBox36
        '
        Me.TextBox36.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox36.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox36.ForeColor = System.Drawing.Color.Black
        Me.TextBox36.Location = New System.Drawing.Point(910, 428)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.ReadOnly = True
        Me.TextBox36.Size = New System.Drawing.Size(80, 25)
        Me.TextBox36.TabIndex = 3
        Me.TextBox36.Text = "0"
        Me.TextBox36.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox36.Visible = False
        '
        'TextBox35
        '
        Me.TextBox35.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox35.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox35.ForeColor = System.Drawing.Color.Black
        Me.TextBox35.Location = New System.Drawing.Point(113, 428)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(80, 25)
        Me.TextBox35.TabIndex = 2
        Me.TextBox35.Text = "0"
        Me.TextBox35.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox35.Visible = False
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.BackColor = System.Drawing.Color.White
        Me.TrackBar1.LargeChange = 1
        Me.TrackBar1.Location = New System.Drawing.Point(130, 456)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(845, 40)
        Me.TrackBar1.TabIndex = 1
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.TrackBar1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1099, 546)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TabPage22
        '
        Me.TabPage22.BackColor = System.Drawing.Color.Green
        Me.TabPage22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage22.Controls.Add(Me.Button24)
        Me.TabPage22.Controls.Add(Me.GroupBox19)
        Me.TabPage22.Controls.Add(Me.Button23)
        Me.TabPage22.Controls.Add(Me.ComboBox29)
        Me.TabPage22.Controls.Add(Me.Button22)
        Me.TabPage22.Controls.Add(Me.GroupBox18)
        Me.TabPage22.Controls.Add(Me.GroupBox14)
        Me.TabPage22.Controls.Add(Me.DataGridView17)
        Me.TabPage22.Controls.Add(Me.Label192)
        Me.TabPage22.Controls.Add(Me.TextBox45)
        Me.TabPage22.Controls.Add(Me.Button20)
        Me.TabPage22.Controls.Add(Me.Button19)
        Me.TabPage22.ForeColor = System.Drawing.Color.Black
        Me.TabPage22.Location = New System.Drawing.Point(4, 4)
        Me.TabPage22.Name = "TabPage22"
        Me.TabPage22.Size = New System.Drawing.Size(1109, 556)
        Me.TabPage22.TabIndex = 3
        Me.TabPage22.Text = "Профиль ВЛ"
        '
        'Button24
        '
        Me.Button24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button24.Location = New System.Drawing.Point(350, 418)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(370, 45)
        Me.Button24.TabIndex = 101
        Me.Button24.Text = "СОХРАНИТЬ ПАРАМЕТРЫ ПЕРЕСЕЧЕНИЯ"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox19.BackColor = System.Drawing.Color.Green
        Me.GroupBox19.Controls.Add(Me.TextBox49)
        Me.GroupBox19.Controls.Add(Me.TextBox149)
        Me.GroupBox19.Controls.Add(Me.PictureBox200)
        Me.GroupBox19.Controls.Add(Me.PictureBox61)
        Me.GroupBox19.Controls.Add(Me.PictureBox201)
        Me.GroupBox19.Controls.Add(Me.RadioButton7)
        Me.GroupBox19.Controls.Add(Me.RadioButton6)
        Me.GroupBox19.Controls.Add(Me.Label193)
        Me.GroupBox19.Controls.Add(Me.TextBox50)
        Me.GroupBox19.Controls.Add(Me.Label194)
        Me.GroupBox19.Controls.Add(Me.TextBox51)
        Me.GroupBox19.Controls.Add(Me.Label196)
        Me.GroupBox19.Controls.Add(Me.Label197)
        Me.GroupBox19.Controls.Add(Me.Label198)
        Me.GroupBox19.Controls.Add(Me.ComboBox32)
        Me.GroupBox19.Controls.Add(Me.TextBox55)
        Me.GroupBox19.Controls.Add(Me.TextBox56)
        Me.GroupBox19.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox19.ForeColor = System.Drawing.Color.White
        Me.GroupBox19.Location = New System.Drawing.Point(726, 172)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(370, 210)
        Me.GroupBox19.TabIndex = 100
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Параметры коммуникаций"
        '
        'TextBox49
        '
        Me.TextBox49.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox49.BackColor = System.Drawing.Color.Green
        Me.TextBox49.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox49.ForeColor = System.Drawing.Color.Black
        Me.TextBox49.Location = New System.Drawing.Point(279, 172)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.ReadOnly = True
        Me.TextBox49.Size = New System.Drawing.Size(85, 26)
        Me.TextBox49.TabIndex = 94
        Me.TextBox49.Text = "0"
        Me.TextBox49.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox149
        '
        Me.TextBox149.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox149.BackColor = System.Drawing.Color.Green
        Me.TextBox149.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox149.ForeColor = System.Drawing.Color.Black
        Me.TextBox149.Location = New System.Drawing.Point(279, 172)
        Me.TextBox149.Name = "TextBox149"
        Me.TextBox149.ReadOnly = True
        Me.TextBox149.Size = New System.Drawing.Size(85, 26)
        Me.TextBox149.TabIndex = 101
        Me.TextBox149.Text = "0"
        Me.TextBox149.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox149.Visible = False
        '
        'PictureBox200
        '
        Me.PictureBox200.Image = CType(resources.GetObject("PictureBox200.Image"), System.Drawing.Image)
        Me.PictureBox200.Location = New System.Drawing.Point(221, 145)
        Me.PictureBox200.Name = "PictureBox200"
        Me.PictureBox200.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox200.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox200.TabIndex = 104
        Me.PictureBox200.TabStop = False
        Me.PictureBox200.Visible = False
        '
        'PictureBox61
        '
        Me.PictureBox61.Image = CType(resources.GetObject("PictureBox61.Image"), System.Drawing.Image)
        Me.PictureBox61.Location = New System.Drawing.Point(119, 25)
        Me.PictureBox61.Name = "PictureBox61"
        Me.PictureBox61.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox61.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox61.TabIndex = 101
        Me.PictureBox61.TabStop = False
        Me.PictureBox61.Visible = False
        '
        'PictureBox201
        '
        Me.PictureBox201.Image = CType(resources.GetObject("PictureBox201.Image"), System.Drawing.Image)
        Me.PictureBox201.Location = New System.Drawing.Point(221, 145)
        Me.PictureBox201.Name = "PictureBox201"
        Me.PictureBox201.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox201.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox201.TabIndex = 103
        Me.PictureBox201.TabStop = False
        Me.PictureBox201.Visible = False
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton7.Location = New System.Drawing.Point(10, 114)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(147, 23)
        Me.RadioButton7.TabIndex = 96
        Me.RadioButton7.Text = "Задать низ опоры"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Checked = True
        Me.RadioButton6.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton6.Location = New System.Drawing.Point(163, 114)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(88, 23)
        Me.RadioButton6.TabIndex = 95
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "По земле"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label193.ForeColor = System.Drawing.Color.White
        Me.Label193.Location = New System.Drawing.Point(6, 175)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(186, 19)
        Me.Label193.TabIndex = 93
        Me.Label193.Text = "Полученный габарит, м:"
        '
        'TextBox50
        '
        Me.TextBox50.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox50.BackColor = System.Drawing.Color.Green
    End Sub

End Class
