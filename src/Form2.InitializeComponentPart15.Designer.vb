Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart15()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.GroupBox23.Controls.Add(Me.Label226)
        Me.GroupBox23.Controls.Add(Me.TextBox66)
        Me.GroupBox23.Controls.Add(Me.Label223)
        Me.GroupBox23.Controls.Add(Me.Label224)
        Me.GroupBox23.Controls.Add(Me.TextBox67)
        Me.GroupBox23.Controls.Add(Me.Label225)
        Me.GroupBox23.ForeColor = System.Drawing.Color.White
        Me.GroupBox23.Location = New System.Drawing.Point(5, 329)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(602, 143)
        Me.GroupBox23.TabIndex = 5
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Горизонтальный заземлитель:"
        '
        'ComboBox350
        '
        Me.ComboBox350.BackColor = System.Drawing.Color.White
        Me.ComboBox350.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox350.ForeColor = System.Drawing.Color.Black
        Me.ComboBox350.FormattingEnabled = True
        Me.ComboBox350.Items.AddRange(New Object() {"Стальная полоса", "Стальной круглый электрод"})
        Me.ComboBox350.Location = New System.Drawing.Point(5, 20)
        Me.ComboBox350.Name = "ComboBox350"
        Me.ComboBox350.Size = New System.Drawing.Size(589, 27)
        Me.ComboBox350.TabIndex = 16
        '
        'Label222
        '
        Me.Label222.AutoSize = True
        Me.Label222.ForeColor = System.Drawing.Color.White
        Me.Label222.Location = New System.Drawing.Point(455, 83)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(19, 19)
        Me.Label222.TabIndex = 15
        Me.Label222.Text = "м"
        '
        'TextBox68
        '
        Me.TextBox68.BackColor = System.Drawing.Color.White
        Me.TextBox68.ForeColor = System.Drawing.Color.Black
        Me.TextBox68.Location = New System.Drawing.Point(369, 80)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Size = New System.Drawing.Size(80, 26)
        Me.TextBox68.TabIndex = 14
        Me.TextBox68.Text = "0,5"
        Me.TextBox68.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label226
        '
        Me.Label226.AutoSize = True
        Me.Label226.ForeColor = System.Drawing.Color.White
        Me.Label226.Location = New System.Drawing.Point(5, 83)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(360, 19)
        Me.Label226.TabIndex = 13
        Me.Label226.Text = "Глубина заложения горизонтального заземлителя, t:"
        '
        'TextBox66
        '
        Me.TextBox66.BackColor = System.Drawing.Color.White
        Me.TextBox66.ContextMenuStrip = Me.ContextMenuStrip21
        Me.TextBox66.ForeColor = System.Drawing.Color.Black
        Me.TextBox66.Location = New System.Drawing.Point(369, 110)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(80, 26)
        Me.TextBox66.TabIndex = 12
        Me.TextBox66.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStrip21
        '
        Me.ContextMenuStrip21.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip21.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem40, Me.ToolStripMenuItem41, Me.ToolStripMenuItem42, Me.ToolStripMenuItem43})
        Me.ContextMenuStrip21.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip21.Size = New System.Drawing.Size(162, 92)
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem40.Text = "1. Зона I = 5.75"
        '
        'ToolStripMenuItem41
        '
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem41.Text = "2. Зона II = 4.0"
        '
        'ToolStripMenuItem42
        '
        Me.ToolStripMenuItem42.Name = "ToolStripMenuItem42"
        Me.ToolStripMenuItem42.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem42.Text = "3. Зона III = 2.25"
        '
        'ToolStripMenuItem43
        '
        Me.ToolStripMenuItem43.Name = "ToolStripMenuItem43"
        Me.ToolStripMenuItem43.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem43.Text = "3. Зона IV = 1.75"
        '
        'Label223
        '
        Me.Label223.AutoSize = True
        Me.Label223.ForeColor = System.Drawing.Color.White
        Me.Label223.Location = New System.Drawing.Point(5, 113)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(319, 19)
        Me.Label223.TabIndex = 11
        Me.Label223.Text = "Климатический коэффициент для полосы, k2:"
        '
        'Label224
        '
        Me.Label224.AutoSize = True
        Me.Label224.ForeColor = System.Drawing.Color.White
        Me.Label224.Location = New System.Drawing.Point(359, 55)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(29, 19)
        Me.Label224.TabIndex = 10
        Me.Label224.Text = "мм"
        '
        'TextBox67
        '
        Me.TextBox67.BackColor = System.Drawing.Color.White
        Me.TextBox67.ForeColor = System.Drawing.Color.Black
        Me.TextBox67.Location = New System.Drawing.Point(273, 52)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(80, 26)
        Me.TextBox67.TabIndex = 9
        Me.TextBox67.Text = "50"
        Me.TextBox67.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label225
        '
        Me.Label225.AutoSize = True
        Me.Label225.ForeColor = System.Drawing.Color.White
        Me.Label225.Location = New System.Drawing.Point(5, 53)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(262, 19)
        Me.Label225.TabIndex = 8
        Me.Label225.Text = "Ширина соединительной полосы, bг:"
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.DomainUpDown1)
        Me.GroupBox22.Controls.Add(Me.Label233)
        Me.GroupBox22.Controls.Add(Me.TextBox70)
        Me.GroupBox22.Controls.Add(Me.Label234)
        Me.GroupBox22.Controls.Add(Me.TextBox65)
        Me.GroupBox22.Controls.Add(Me.Label220)
        Me.GroupBox22.Controls.Add(Me.Label218)
        Me.GroupBox22.Controls.Add(Me.TextBox64)
        Me.GroupBox22.Controls.Add(Me.Label219)
        Me.GroupBox22.Controls.Add(Me.ComboBox35)
        Me.GroupBox22.ForeColor = System.Drawing.Color.White
        Me.GroupBox22.Location = New System.Drawing.Point(5, 203)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(602, 120)
        Me.GroupBox22.TabIndex = 4
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Выбор вертикального заземлителя:"
        '
        'DomainUpDown1
        '
        Me.DomainUpDown1.Items.Add("1")
        Me.DomainUpDown1.Items.Add("2")
        Me.DomainUpDown1.Items.Add("3")
        Me.DomainUpDown1.Items.Add("4")
        Me.DomainUpDown1.Items.Add("5")
        Me.DomainUpDown1.Items.Add("6")
        Me.DomainUpDown1.Items.Add("7")
        Me.DomainUpDown1.Items.Add("8")
        Me.DomainUpDown1.Items.Add("9")
        Me.DomainUpDown1.Items.Add("10")
        Me.DomainUpDown1.Location = New System.Drawing.Point(553, 53)
        Me.DomainUpDown1.Name = "DomainUpDown1"
        Me.DomainUpDown1.Size = New System.Drawing.Size(40, 26)
        Me.DomainUpDown1.TabIndex = 16
        Me.DomainUpDown1.Text = "1"
        Me.DomainUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.DomainUpDown1.Visible = False
        '
        'Label233
        '
        Me.Label233.AutoSize = True
        Me.Label233.ForeColor = System.Drawing.Color.White
        Me.Label233.Location = New System.Drawing.Point(530, 55)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(19, 19)
        Me.Label233.TabIndex = 15
        Me.Label233.Text = "м"
        '
        'TextBox70
        '
        Me.TextBox70.BackColor = System.Drawing.Color.White
        Me.TextBox70.ForeColor = System.Drawing.Color.Black
        Me.TextBox70.Location = New System.Drawing.Point(454, 52)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(80, 26)
        Me.TextBox70.TabIndex = 14
        Me.TextBox70.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label234
        '
        Me.Label234.AutoSize = True
        Me.Label234.ForeColor = System.Drawing.Color.White
        Me.Label234.Location = New System.Drawing.Point(289, 55)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(159, 19)
        Me.Label234.TabIndex = 13
        Me.Label234.Text = "Длина заземлителя, L:"
        '
        'TextBox65
        '
        Me.TextBox65.BackColor = System.Drawing.Color.White
        Me.TextBox65.ContextMenuStrip = Me.ContextMenuStrip20
        Me.TextBox65.ForeColor = System.Drawing.Color.Black
        Me.TextBox65.Location = New System.Drawing.Point(454, 82)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(80, 26)
        Me.TextBox65.TabIndex = 12
        Me.TextBox65.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStrip20
        '
        Me.ContextMenuStrip20.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip20.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem32, Me.ToolStripMenuItem33, Me.ToolStripMenuItem34, Me.ToolStripMenuItem35, Me.ToolStripMenuItem36, Me.ToolStripMenuItem37, Me.ToolStripMenuItem38, Me.ToolStripMenuItem39})
        Me.ContextMenuStrip20.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip20.Size = New System.Drawing.Size(266, 180)
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(265, 22)
        Me.ToolStripMenuItem32.Text = "1. Зона I (L=2-3м, t=0.5-0.8) = 1.9"
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(265, 22)
        Me.ToolStripMenuItem33.Text = "2. Зона I (L=5м, t=0.7-0.8) = 1.35"
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(265, 22)
        Me.ToolStripMenuItem34.Text = "3. Зона II (L=2-3м, t=0.5-0.8) = 1.65"
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Size = New System.Drawing.Size(265, 22)
        Me.ToolStripMenuItem35.Text = "4. Зона II (L=5м, t=0.7-0.8) = 1.25"
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(265, 22)
        Me.ToolStripMenuItem36.Text = "5. Зона III (L=2-3м, t=0.5-0.8) = 1.5"
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(265, 22)
        Me.ToolStripMenuItem37.Text = "6. Зона III (L=5м, t=0.7-0.8) = 1.15"
        '
        'ToolStripMenuItem38
        '
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Size = New System.Drawing.Size(265, 22)
        Me.ToolStripMenuItem38.Text = "7. Зона IV (L=2-3м, t=0.5-0.8) = 1.3"
        '
        'ToolStripMenuItem39
        '
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Size = New System.Drawing.Size(265, 22)
        Me.ToolStripMenuItem39.Text = "8. Зона IV (L=5м, t=0.7-0.8) = 1.1"
        '
        'Label220
        '
        Me.Label220.AutoSize = True
        Me.Label220.ForeColor = System.Drawing.Color.White
        Me.Label220.Location = New System.Drawing.Point(5, 85)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(443, 19)
        Me.Label220.TabIndex = 11
        Me.Label220.Text = "Климатический коэффициент для вертикальных электродов, k1:"
        '
        'Label218
        '
        Me.Label218.AutoSize = True
        Me.Label218.ForeColor = System.Drawing.Color.White
        Me.Label218.Location = New System.Drawing.Point(247, 55)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(29, 19)
        Me.Label218.TabIndex = 10
        Me.Label218.Text = "мм"
        '
        'TextBox64
        '
        Me.TextBox64.BackColor = System.Drawing.Color.White
        Me.TextBox64.ForeColor = System.Drawing.Color.Black
        Me.TextBox64.Location = New System.Drawing.Point(161, 52)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(80, 26)
        Me.TextBox64.TabIndex = 9
        Me.TextBox64.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label219
        '
        Me.Label219.AutoSize = True
        Me.Label219.ForeColor = System.Drawing.Color.White
        Me.Label219.Location = New System.Drawing.Point(5, 55)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(150, 19)
        Me.Label219.TabIndex = 8
        Me.Label219.Text = "Диаметр стержня, D:"
        '
        'ComboBox35
        '
        Me.ComboBox35.BackColor = System.Drawing.Color.White
        Me.ComboBox35.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox35.ForeColor = System.Drawing.Color.Black
        Me.ComboBox35.FormattingEnabled = True
        Me.ComboBox35.Items.AddRange(New Object() {"Модульное заземление НИЛЕД", "Стержень круглого сечения", "Стальной уголок"})
        Me.ComboBox35.Location = New System.Drawing.Point(5, 20)
        Me.ComboBox35.Name = "ComboBox35"
        Me.ComboBox35.Size = New System.Drawing.Size(589, 27)
        Me.ComboBox35.TabIndex = 7
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.Label215)
        Me.GroupBox21.Controls.Add(Me.Label214)
        Me.GroupBox21.Controls.Add(Me.TextBox63)
        Me.GroupBox21.Controls.Add(Me.TextBox62)
        Me.GroupBox21.Controls.Add(Me.ComboBox34)
        Me.GroupBox21.Controls.Add(Me.ComboBox33)
        Me.GroupBox21.Controls.Add(Me.Label216)
        Me.GroupBox21.Controls.Add(Me.Label217)
        Me.GroupBox21.Controls.Add(Me.Label213)
        Me.GroupBox21.Controls.Add(Me.Label212)
        Me.GroupBox21.Controls.Add(Me.Label211)
        Me.GroupBox21.Controls.Add(Me.TextBox61)
        Me.GroupBox21.Controls.Add(Me.Label210)
        Me.GroupBox21.ForeColor = System.Drawing.Color.White
        Me.GroupBox21.Location = New System.Drawing.Point(5, 27)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(600, 170)
        Me.GroupBox21.TabIndex = 3
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Параметры грунта:"
        '
        'Label215
        '
        Me.Label215.AutoSize = True
        Me.Label215.ForeColor = System.Drawing.Color.White
        Me.Label215.Location = New System.Drawing.Point(402, 140)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(49, 19)
        Me.Label215.TabIndex = 13
        Me.Label215.Text = "Ом*м"
        '
        'Label214
        '
        Me.Label214.AutoSize = True
        Me.Label214.ForeColor = System.Drawing.Color.White
        Me.Label214.Location = New System.Drawing.Point(402, 80)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(49, 19)
        Me.Label214.TabIndex = 8
        Me.Label214.Text = "Ом*м"
        '
        'TextBox63
        '
        Me.TextBox63.BackColor = System.Drawing.Color.White
        Me.TextBox63.ForeColor = System.Drawing.Color.Black
        Me.TextBox63.Location = New System.Drawing.Point(316, 137)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(80, 26)
        Me.TextBox63.TabIndex = 12
        Me.TextBox63.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox62
        '
        Me.TextBox62.BackColor = System.Drawing.Color.White
        Me.TextBox62.ForeColor = System.Drawing.Color.Black
        Me.TextBox62.Location = New System.Drawing.Point(316, 77)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(80, 26)
        Me.TextBox62.TabIndex = 7
        Me.TextBox62.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox34
        '
        Me.ComboBox34.BackColor = System.Drawing.Color.White
        Me.ComboBox34.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox34.ForeColor = System.Drawing.Color.Black
        Me.ComboBox34.FormattingEnabled = True
        Me.ComboBox34.Items.AddRange(New Object() {"! НЕ выбран...", "Базальт", "Бетон", "Вечномерзлый грунт (песок)", "Вечномерзлый грунт (суглинок)", "Вода грунтовая", "Вода морская", "Вода прудовая", "Вода равнинной реки", "Глина полутвердая", "Глина, сильноувлажненная грунтовыми водами", "Гнейс разложившийся", "Гравий глинистый, неоднородный", "Гравий однородный", "Гранит", "Графитовая крошка", "Дресва (мелкий щебень/крупный песок)", "Зола, пепел", "Известняк поверхностный", "Ил", "Каменный уголь", "Кварц", "Кокс", "Лёс (желтозём)", "Мел", "Мергель", "Мергель глинистый", "Песок влажный", "Песок сухой", "Песок, сильноувлажненная грунтовыми водами", "Песчаник", "Садовая земля", "Сланец графитовый", "Солончак", "Суглинок полутвердый, лесовидный", "Суглинок при t=-5 гр.С", "Суглинок, сильноувлажненная грунтовыми водами", "Супесь (супесок)", "Талый слой (у поверхности) в зонах вечномерзлого грунта", "Торф", "Торф при t=0 гр.С", "Чернозем", "Щебень мокрый", "Щебень сухой"})
        Me.ComboBox34.Location = New System.Drawing.Point(200, 107)
        Me.ComboBox34.Name = "ComboBox34"
        Me.ComboBox34.Size = New System.Drawing.Size(394, 27)
        Me.ComboBox34.TabIndex = 11
        '
        'ComboBox33
        '
        Me.ComboBox33.BackColor = System.Drawing.Color.White
        Me.ComboBox33.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox33.ForeColor = System.Drawing.Color.Black
        Me.ComboBox33.FormattingEnabled = True
        Me.ComboBox33.Items.AddRange(New Object() {"! НЕ выбран...", "Базальт", "Бетон", "Вечномерзлый грунт (песок)", "Вечномерзлый грунт (суглинок)", "Вода грунтовая", "Вода морская", "Вода прудовая", "Вода равнинной реки", "Глина полутвердая", "Глина, сильноувлажненная грунтовыми водами", "Гнейс разложившийся", "Гравий глинистый, неоднородный", "Гравий однородный", "Гранит", "Графитовая крошка", "Дресва (мелкий щебень/крупный песок)", "Зола, пепел", "Известняк поверхностный", "Ил", "Каменный уголь", "Кварц", "Кокс", "Лёс (желтозём)", "Мел", "Мергель", "Мергель глинистый", "Песок влажный", "Песок сухой", "Песок, сильноувлажненная грунтовыми водами", "Песчаник", "Садовая земля", "Сланец графитовый", "Солончак", "Суглинок полутвердый, лесовидный", "Суглинок при t=-5 гр.С", "Суглинок, сильноувлажненная грунтовыми водами", "Супесь (супесок)", "Талый слой (у поверхности) в зонах вечномерзлого грунта", "Торф", "Торф при t=0 гр.С", "Чернозем", "Щебень мокрый", "Щебень сухой"})
        Me.ComboBox33.Location = New System.Drawing.Point(200, 47)
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBox33.Size = New System.Drawing.Size(394, 27)
        Me.ComboBox33.TabIndex = 6
        '
        'Label216
        '
        Me.Label216.AutoSize = True
        Me.Label216.ForeColor = System.Drawing.Color.White
        Me.Label216.Location = New System.Drawing.Point(5, 110)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(175, 19)
        Me.Label216.TabIndex = 10
        Me.Label216.Text = "Выбор грунта (нижнего)"
        '
        'Label217
        '
        Me.Label217.AutoSize = True
        Me.Label217.ForeColor = System.Drawing.Color.White
        Me.Label217.Location = New System.Drawing.Point(5, 140)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(304, 19)
        Me.Label217.TabIndex = 9
        Me.Label217.Text = "Удельное сопротивление нижнего слоя, р2:"
        '
        'Label213
        '
        Me.Label213.AutoSize = True
        Me.Label213.ForeColor = System.Drawing.Color.White
        Me.Label213.Location = New System.Drawing.Point(5, 50)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(176, 19)
        Me.Label213.TabIndex = 5
        Me.Label213.Text = "Выбор грунта (верхнего)"
        '
        'Label212
        '
        Me.Label212.AutoSize = True
        Me.Label212.ForeColor = System.Drawing.Color.White
        Me.Label212.Location = New System.Drawing.Point(5, 80)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(305, 19)
        Me.Label212.TabIndex = 4
        Me.Label212.Text = "Удельное сопротивление верхнего слоя, р1:"
        '
        'Label211
        '
        Me.Label211.AutoSize = True
        Me.Label211.ForeColor = System.Drawing.Color.White
        Me.Label211.Location = New System.Drawing.Point(286, 20)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(19, 19)
        Me.Label211.TabIndex = 3
        Me.Label211.Text = "м"
        '
        'TextBox61
        '
        Me.TextBox61.BackColor = System.Drawing.Color.White
        Me.TextBox61.ForeColor = System.Drawing.Color.Black
        Me.TextBox61.Location = New System.Drawing.Point(200, 17)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(80, 26)
        Me.TextBox61.TabIndex = 2
        Me.TextBox61.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label210
        '
        Me.Label210.AutoSize = True
        Me.Label210.ForeColor = System.Drawing.Color.White
        Me.Label210.Location = New System.Drawing.Point(5, 20)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(189, 19)
        Me.Label210.TabIndex = 1
        Me.Label210.Text = "Толщина верхнего слоя, Н:"
        '
        'Label209
        '
        Me.Label209.AutoSize = True
        Me.Label209.ForeColor = System.Drawing.Color.White
        Me.Label209.Location = New System.Drawing.Point(511, 4)
        Me.Label209.Name = "Label209"
        Me.Label209.Size = New System.Drawing.Size(31, 19)
        Me.Label209.TabIndex = 2
        Me.Label209.Text = "Ом"
        '
        'TextBox60
        '
        Me.TextBox60.BackColor = System.Drawing.Color.White
        Me.TextBox60.ForeColor = System.Drawing.Color.Black
        Me.TextBox60.Location = New System.Drawing.Point(425, 1)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Size = New System.Drawing.Size(80, 26)
        Me.TextBox60.TabIndex = 1
        Me.TextBox60.Text = "30"
        Me.TextBox60.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label208
        '
        Me.Label208.AutoSize = True
        Me.Label208.ForeColor = System.Drawing.Color.White
        Me.Label208.Location = New System.Drawing.Point(5, 5)
        Me.Label208.Name = "Label208"
        Me.Label208.Size = New System.Drawing.Size(416, 19)
        Me.Label208.TabIndex = 0
        Me.Label208.Text = "Нормируемое сопротивление растеканию тока в землю, Rн:"
        '
        'ContextMenuStrip6
        '
        Me.ContextMenuStrip6.AutoSize = False
        Me.ContextMenuStrip6.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ContextMenuStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem15})
        Me.ContextMenuStrip6.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.ContextMenuStrip6.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip6.ShowImageMargin = False
        Me.ContextMenuStrip6.Size = New System.Drawing.Size(150, 27)
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.AutoSize = False
        Me.ToolStripMenuItem15.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem15.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(150, 22)
        Me.ToolStripMenuItem15.Text = "     ПРОНУМЕРОВАТЬ"
        Me.ToolStripMenuItem15.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.ToolStripMenuItem15.ToolTipText = "Заменить"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.DarkGreen
        Me.ToolStrip1.ContextMenuStrip = Me.ContextMenuStrip22
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton5, Me.ToolStripProgressBar1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1484, 30)
        Me.ToolStrip1.TabIndex = 8
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ContextMenuStrip22
        '
        Me.ContextMenuStrip22.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem56})
        Me.ContextMenuStrip22.Name = "ContextMenuStrip22"
        Me.ContextMenuStrip22.Size = New System.Drawing.Size(221, 26)
        '
        'ToolStripMenuItem56
        '
        Me.ToolStripMenuItem56.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem56.Image = CType(resources.GetObject("ToolStripMenuItem56.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem56.Name = "ToolStripMenuItem56"
        Me.ToolStripMenuItem56.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem56.Text = "Добавить старые расчёты!"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton1.Text = "Сохранить исходные данные"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton5.Text = "Обновить файл"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.AutoSize = False
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(1410, 27)
        Me.ToolStripProgressBar1.Visible = False
        '
        'ContextMenuStrip12
        '
        Me.ContextMenuStrip12.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem22, Me.ToolStripMenuItem23})
        Me.ContextMenuStrip12.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip12.Size = New System.Drawing.Size(411, 52)
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripMenuItem22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem22.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(410, 24)
        Me.ToolStripMenuItem22.Text = "I. Допустимое напряжение, МПа (ПУЭ т.2.5.7)"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem23.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem23.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(410, 24)
        Me.ToolStripMenuItem23.Text = "II. Тяжение провода, кН"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Green
        Me.ClientSize = New System.Drawing.Size(1484, 712)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Form2"
        Me.Text = "Расчеты"
        Me.TopMost = True
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabControl9.ResumeLayout(False)
        Me.TabPage31.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.PerformLayout()
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl8.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip16.ResumeLayout(False)
        Me.TabPage29.ResumeLayout(False)
        Me.TabPage29.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.DataGridView60, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip14.ResumeLayout(False)
        Me.ToolStrip14.PerformLayout()
        CType(Me.DataGridView40, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage30.ResumeLayout(False)
        Me.TabPage30.PerformLayout()
        CType(Me.DataGridView400, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip17.ResumeLayout(False)
        Me.TabPage32.ResumeLayout(False)
        Me.SplitContainer14.Panel1.ResumeLayout(False)
        Me.SplitContainer14.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer14.ResumeLayout(False)
        CType(Me.DataGridView10K, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip10.ResumeLayout(False)
        Me.ToolStrip10.PerformLayout()
        Me.SplitContainer15.Panel1.ResumeLayout(False)
        Me.SplitContainer15.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer15.ResumeLayout(False)
        CType(Me.DataGridView30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView100K, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip13.ResumeLayout(False)
        Me.ContextMenuStrip14.ResumeLayout(False)
        Me.ContextMenuStrip15.ResumeLayout(False)
        CType(Me.PictureBox72, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip15.ResumeLayout(False)
        Me.ToolStrip15.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        CType(Me.DataGridView500, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip90.ResumeLayout(False)
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip19.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.TabPage33.ResumeLayout(False)
        CType(Me.DataGridView330, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip180.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.ToolStrip16.ResumeLayout(False)
        Me.ToolStrip16.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip5.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.ContextMenuStrip50.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel1.PerformLayout()
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        Me.SplitContainer8.Panel2.PerformLayout()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer8.ResumeLayout(False)
        CType(Me.DataGridView101, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView201, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView100, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip7.ResumeLayout(False)
        CType(Me.DataGridView200, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip9.ResumeLayout(False)
        Me.ToolStrip9.PerformLayout()
        Me.TabControl7.ResumeLayout(False)
        Me.TabPage26.ResumeLayout(False)
        Me.SplitContainer9.Panel1.ResumeLayout(False)
        Me.SplitContainer9.Panel1.PerformLayout()
        Me.SplitContainer9.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer9.ResumeLayout(False)
        CType(Me.DataGridView103, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView104, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage27.ResumeLayout(False)
        Me.TabPage27.PerformLayout()
        CType(Me.DataGridView1003, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.DataGridView13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip9.ResumeLayout(False)
        Me.SplitContainer16.Panel1.ResumeLayout(False)
        Me.SplitContainer16.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer16.ResumeLayout(False)
        CType(Me.DataGridView1R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView130, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.TabPage24.ResumeLayout(False)
        CType(Me.DataGridView33, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip18.ResumeLayout(False)
        Me.ToolStrip13.ResumeLayout(False)
        Me.ToolStrip13.PerformLayout()
        Me.ToolStrip12.ResumeLayout(False)
        Me.ToolStrip12.PerformLayout()
        CType(Me.DataGridView23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.SplitContainer10.Panel1.ResumeLayout(False)
        Me.SplitContainer10.Panel1.PerformLayout()
        Me.SplitContainer10.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer10.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        CType(Me.PictureBox59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip8.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        CType(Me.PictureBox58, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.PictureBox57, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.SplitContainer11.Panel1.ResumeLayout(False)
        Me.SplitContainer11.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer11.ResumeLayout(False)
        Me.SplitContainer13.Panel1.ResumeLayout(False)
        Me.SplitContainer13.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer13.ResumeLayout(False)
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox20.ResumeLayout(False)
        CType(Me.DataGridView51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView50, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl6.ResumeLayout(False)
        Me.TabPage25.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabPage28.ResumeLayout(False)
        CType(Me.DataGridView14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage11.ResumeLayout(False)
        Me.TabControl5.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.SplitContainer12.Panel1.ResumeLayout(False)
        Me.SplitContainer12.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer12.ResumeLayout(False)
        CType(Me.DataGridView11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage13.ResumeLayout(False)
        CType(Me.DataGridView15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage14.PerformLayout()
        CType(Me.DataGridView16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage22.ResumeLayout(False)
        Me.TabPage22.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        CType(Me.PictureBox200, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox201, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        CType(Me.PictureBox100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox101, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox60, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.DataGridView17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage15.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage16.PerformLayout()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage17.ResumeLayout(False)
        Me.TabPage17.PerformLayout()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox28, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage18.ResumeLayout(False)
        Me.TabPage18.PerformLayout()
        CType(Me.PictureBox38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox33, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage19.ResumeLayout(False)
        Me.TabPage19.PerformLayout()
        CType(Me.PictureBox40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox44, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage20.ResumeLayout(False)
        Me.TabPage20.PerformLayout()
        CType(Me.PictureBox45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox49, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage21.ResumeLayout(False)
        Me.TabPage21.PerformLayout()
        CType(Me.PictureBox50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox56, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip8.ResumeLayout(False)
        Me.ToolStrip8.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.TabPage23.ResumeLayout(False)
        Me.TabPage23.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        CType(Me.PictureBox63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox66, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox65, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip11.ResumeLayout(False)
        Me.ToolStrip11.PerformLayout()
        CType(Me.PictureBox64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox68, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.ContextMenuStrip21.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.ContextMenuStrip20.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.ContextMenuStrip6.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip22.ResumeLayout(False)
        Me.ContextMenuStrip12.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class
