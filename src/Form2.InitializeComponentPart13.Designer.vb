Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Примечание. Следующая процедура является обязательной для конструктора форм Windows Forms.
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart13()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Dim DataGridViewCellStyle478 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle479 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle480 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle481 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle482 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle483 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle484 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle485 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle486 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle487 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Label122.Size = New System.Drawing.Size(321, 19)
        Label122.TabIndex = 106
        Label122.Text = "10. Прогиб в точке крепления проводов, м:"
        '
        'Label121
        '
        Label121.AutoSize = True
        Label121.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label121.Location = New System.Drawing.Point(515, 500)
        Label121.Name = "Label121"
        Label121.Size = New System.Drawing.Size(122, 19)
        Label121.TabIndex = 93
        Label121.Text = "Страница 3 из 6"
        '
        'Button11
        '
        Button11.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Button11.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Button11.Location = New System.Drawing.Point(332, 465)
        Button11.Name = "Button11"
        Button11.Size = New System.Drawing.Size(250, 30)
        Button11.TabIndex = 92
        Button11.Text = "Предыдущая страница"
        Button11.UseVisualStyleBackColor = True
        '
        'TabPage19
        '
        TabPage19.BackColor = System.Drawing.Color.White
        TabPage19.Controls.Add(Label158)
        TabPage19.Controls.Add(Label157)
        TabPage19.Controls.Add(TextBox43)
        TabPage19.Controls.Add(Label156)
        TabPage19.Controls.Add(TextBox42)
        TabPage19.Controls.Add(Label141)
        TabPage19.Controls.Add(ComboBox18)
        TabPage19.Controls.Add(PictureBox40)
        TabPage19.Controls.Add(Label142)
        TabPage19.Controls.Add(Label143)
        TabPage19.Controls.Add(ComboBox19)
        TabPage19.Controls.Add(PictureBox41)
        TabPage19.Controls.Add(Label144)
        TabPage19.Controls.Add(Label145)
        TabPage19.Controls.Add(Label146)
        TabPage19.Controls.Add(PictureBox42)
        TabPage19.Controls.Add(Label147)
        TabPage19.Controls.Add(ComboBox20)
        TabPage19.Controls.Add(Label148)
        TabPage19.Controls.Add(PictureBox43)
        TabPage19.Controls.Add(Label149)
        TabPage19.Controls.Add(Label150)
        TabPage19.Controls.Add(Label151)
        TabPage19.Controls.Add(Label152)
        TabPage19.Controls.Add(Label153)
        TabPage19.Controls.Add(Label154)
        TabPage19.Controls.Add(PictureBox44)
        TabPage19.Controls.Add(Label155)
        TabPage19.Controls.Add(Label138)
        TabPage19.Controls.Add(Button12)
        TabPage19.Controls.Add(Button13)
        TabPage19.ForeColor = System.Drawing.Color.Black
        TabPage19.Location = New System.Drawing.Point(4, 28)
        TabPage19.Name = "TabPage19"
        TabPage19.Padding = New System.Windows.Forms.Padding(3)
        TabPage19.Size = New System.Drawing.Size(1151, 574)
        TabPage19.TabIndex = 6
        TabPage19.Text = " Проверка опоры (ветер без гололёда)"
        '
        'Label158
        '
        Label158.AutoSize = True
        Label158.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label158.Location = New System.Drawing.Point(8, 437)
        Label158.Name = "Label158"
        Label158.Size = New System.Drawing.Size(32, 19)
        Label158.TabIndex = 140
        Label158.Text = "для"
        '
        'Label157
        '
        Label157.AutoSize = True
        Label157.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label157.Location = New System.Drawing.Point(8, 349)
        Label157.Name = "Label157"
        Label157.Size = New System.Drawing.Size(32, 19)
        Label157.TabIndex = 139
        Label157.Text = "для"
        '
        'TextBox43
        '
        TextBox43.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox43.ForeColor = System.Drawing.Color.Black
        TextBox43.Location = New System.Drawing.Point(1084, 401)
        TextBox43.Name = "TextBox43"
        TextBox43.Size = New System.Drawing.Size(41, 26)
        TextBox43.TabIndex = 138
        TextBox43.Text = "1"
        TextBox43.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox43.Visible = False
        '
        'Label156
        '
        Label156.AutoSize = True
        Label156.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label156.Location = New System.Drawing.Point(665, 404)
        Label156.Name = "Label156"
        Label156.Size = New System.Drawing.Size(413, 19)
        Label156.TabIndex = 137
        Label156.Text = "где: Yd - коэффициент условий работы (см. ПУЭ п.2.5.65) ="
        Label156.Visible = False
        '
        'TextBox42
        '
        TextBox42.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox42.ForeColor = System.Drawing.Color.Black
        TextBox42.Location = New System.Drawing.Point(886, 266)
        TextBox42.Name = "TextBox42"
        TextBox42.Size = New System.Drawing.Size(41, 26)
        TextBox42.TabIndex = 136
        TextBox42.Text = "1,3"
        TextBox42.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label141
        '
        Label141.AutoSize = True
        Label141.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label141.Location = New System.Drawing.Point(227, 437)
        Label141.Name = "Label141"
        Label141.Size = New System.Drawing.Size(18, 19)
        Label141.TabIndex = 135
        Label141.Text = "="
        '
        'ComboBox18
        '
        ComboBox18.BackColor = System.Drawing.Color.Silver
        ComboBox18.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox18.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox18.ForeColor = System.Drawing.Color.Black
        ComboBox18.FormattingEnabled = True
        ComboBox18.Location = New System.Drawing.Point(51, 435)
        ComboBox18.Name = "ComboBox18"
        ComboBox18.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox18.Size = New System.Drawing.Size(170, 26)
        ComboBox18.TabIndex = 134
        '
        'PictureBox40
        '
        PictureBox40.Image = CType(resources.GetObject("PictureBox40.Image"), System.Drawing.Image)
        PictureBox40.Location = New System.Drawing.Point(7, 399)
        PictureBox40.Name = "PictureBox40"
        PictureBox40.Size = New System.Drawing.Size(137, 31)
        PictureBox40.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox40.TabIndex = 133
        PictureBox40.TabStop = False
        '
        'Label142
        '
        Label142.AutoSize = True
        Label142.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label142.Location = New System.Drawing.Point(6, 376)
        Label142.Name = "Label142"
        Label142.Size = New System.Drawing.Size(793, 19)
        Label142.TabIndex = 132
        Label142.Text = "5. Расчетная линейная (вертикальная) нагрузка на провода, воспринимаемая опорами," &
    " Н (см. ПУЭ п.2.5.65):"
        '
        'Label143
        '
        Label143.AutoSize = True
        Label143.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label143.Location = New System.Drawing.Point(222, 349)
        Label143.Name = "Label143"
        Label143.Size = New System.Drawing.Size(18, 19)
        Label143.TabIndex = 131
        Label143.Text = "="
        '
        'ComboBox19
        '
        ComboBox19.BackColor = System.Drawing.Color.Silver
        ComboBox19.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox19.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox19.ForeColor = System.Drawing.Color.Black
        ComboBox19.FormattingEnabled = True
        ComboBox19.Location = New System.Drawing.Point(46, 347)
        ComboBox19.Name = "ComboBox19"
        ComboBox19.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox19.Size = New System.Drawing.Size(170, 26)
        ComboBox19.TabIndex = 130
        '
        'PictureBox41
        '
        PictureBox41.Image = CType(resources.GetObject("PictureBox41.Image"), System.Drawing.Image)
        PictureBox41.Location = New System.Drawing.Point(7, 312)
        PictureBox41.Name = "PictureBox41"
        PictureBox41.Size = New System.Drawing.Size(420, 31)
        PictureBox41.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox41.TabIndex = 129
        PictureBox41.TabStop = False
        '
        'Label144
        '
        Label144.AutoSize = True
        Label144.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label144.Location = New System.Drawing.Point(6, 290)
        Label144.Name = "Label144"
        Label144.Size = New System.Drawing.Size(802, 19)
        Label144.TabIndex = 128
        Label144.Text = "4. Расчетная ветровая (горизонтальная) нагрузка на провода, воспринимаемая опорам" &
    "и, Н (см. ПУЭ п.2.5.62):"
        '
        'Label145
        '
        Label145.AutoSize = True
        Label145.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label145.Location = New System.Drawing.Point(6, 269)
        Label145.Name = "Label145"
        Label145.Size = New System.Drawing.Size(874, 19)
        Label145.TabIndex = 127
        Label145.Text = "где: Ynw, Yp - см. ПУЭ п.2.5.54, см. исходные данные; Yf - коэффициент надежности " &
    "по ветровой нагрузке (см. ПУЭ п.2.5.63) ="
        '
        'Label146
        '
        Label146.AutoSize = True
        Label146.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label146.Location = New System.Drawing.Point(257, 242)
        Label146.Name = "Label146"
        Label146.Size = New System.Drawing.Size(18, 19)
        Label146.TabIndex = 126
        Label146.Text = "="
        '
        'PictureBox42
        '
        PictureBox42.Image = CType(resources.GetObject("PictureBox42.Image"), System.Drawing.Image)
        PictureBox42.Location = New System.Drawing.Point(7, 235)
        PictureBox42.Name = "PictureBox42"
        PictureBox42.Size = New System.Drawing.Size(245, 31)
        PictureBox42.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox42.TabIndex = 125
        PictureBox42.TabStop = False
        '
        'Label147
        '
        Label147.AutoSize = True
        Label147.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label147.Location = New System.Drawing.Point(6, 215)
        Label147.Name = "Label147"
        Label147.Size = New System.Drawing.Size(566, 19)
        Label147.TabIndex = 124
        Label147.Text = "3. Расчетная ветровая нагрузка на конструкцию опоры, Н (см. ПУЭ п.2.5.63):"
        '
        'ComboBox20
        '
        ComboBox20.BackColor = System.Drawing.Color.Silver
        ComboBox20.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox20.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox20.ForeColor = System.Drawing.Color.Black
        ComboBox20.FormattingEnabled = True
        ComboBox20.Items.AddRange(New Object() {"- для свободностоящих одностоечных опор ВЛ до 35кВ", "- для свободностоящих одностоечных стальных опор", "- для свободностоящих портальных стальных опор", "- для свободностоящих железобетонных опор на центрифугированных стойках", "- для железобетонных стальных опор с оттяжками при шарнирном креплении к фундамента" &
        "м", "- для деревянных опор"})
        ComboBox20.Location = New System.Drawing.Point(258, 187)
        ComboBox20.Name = "ComboBox20"
        ComboBox20.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox20.Size = New System.Drawing.Size(729, 26)
        ComboBox20.TabIndex = 123
        '
        'Label148
        '
        Label148.AutoSize = True
        Label148.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label148.Location = New System.Drawing.Point(140, 164)
        Label148.Name = "Label148"
        Label148.Size = New System.Drawing.Size(18, 19)
        Label148.TabIndex = 122
        Label148.Text = "="
        '
        'PictureBox43
        '
        PictureBox43.Image = CType(resources.GetObject("PictureBox43.Image"), System.Drawing.Image)
        PictureBox43.Location = New System.Drawing.Point(7, 157)
        PictureBox43.Name = "PictureBox43"
        PictureBox43.Size = New System.Drawing.Size(128, 31)
        PictureBox43.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox43.TabIndex = 121
        PictureBox43.TabStop = False
        '
        'Label149
        '
        Label149.AutoSize = True
        Label149.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label149.Location = New System.Drawing.Point(3, 135)
        Label149.Name = "Label149"
        Label149.Size = New System.Drawing.Size(762, 19)
        Label149.TabIndex = 120
        Label149.Text = "2. Нормативная пульсационная составляющая ветровой нагрузки для опор до 50м, Н (с" &
    "м. ПУЭ п.2.5.60):"
        '
        'Label150
        '
        Label150.AutoSize = True
        Label150.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label150.Location = New System.Drawing.Point(6, 110)
        Label150.Name = "Label150"
        Label150.Size = New System.Drawing.Size(837, 19)
        Label150.TabIndex = 119
        Label150.Text = "где: А- площадь проекции, ограниченная контуром конструкции с наветренной сторон" &
    "ы (см. исходные данные по опоре);"
        '
        'Label151
        '
        Label151.AutoSize = True
        Label151.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label151.Location = New System.Drawing.Point(6, 85)
        Label151.Name = "Label151"
        Label151.Size = New System.Drawing.Size(981, 19)
        Label151.TabIndex = 118
        Label151.Text = "где: Cx- аэродинамический коэффициент, определяемый в зависимости от вида констру" &
    "кции, согласно СНиП (см. исходные данные по опоре);"
        '
        'Label152
        '
        Label152.AutoSize = True
        Label152.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label152.Location = New System.Drawing.Point(6, 191)
        Label152.Name = "Label152"
        Label152.Size = New System.Drawing.Size(242, 19)
        Label152.TabIndex = 117
        Label152.Text = "где: Кп - коэффициент, равный 0,8"
        '
        'Label153
        '
        Label153.AutoSize = True
        Label153.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label153.Location = New System.Drawing.Point(186, 33)
        Label153.Name = "Label153"
        Label153.Size = New System.Drawing.Size(18, 19)
        Label153.TabIndex = 116
        Label153.Text = "="
        '
        'Label154
        '
        Label154.AutoSize = True
        Label154.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label154.Location = New System.Drawing.Point(6, 60)
        Label154.Name = "Label154"
        Label154.Size = New System.Drawing.Size(612, 19)
        Label154.TabIndex = 115
        Label154.Text = "где: Kw - см. ПУЭ табл.2.5.2; W - ветровое давление без гололёда, см. исходные данн" &
    "ые;"
        '
        'PictureBox44
        '
        PictureBox44.Image = CType(resources.GetObject("PictureBox44.Image"), System.Drawing.Image)
        PictureBox44.Location = New System.Drawing.Point(6, 25)
        PictureBox44.Name = "PictureBox44"
        PictureBox44.Size = New System.Drawing.Size(174, 31)
        PictureBox44.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox44.TabIndex = 114
        PictureBox44.TabStop = False
        '
        'Label155
        '
        Label155.AutoSize = True
        Label155.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label155.Location = New System.Drawing.Point(3, 3)
        Label155.Name = "Label155"
        Label155.Size = New System.Drawing.Size(656, 19)
        Label155.TabIndex = 113
        Label155.Text = "1. Нормативная средняя составляющая ветровой нагрузки на опору, Н (см. ПУЭ п.2.5." &
    "59):"
        '
        'Label138
        '
        Label138.AutoSize = True
        Label138.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label138.Location = New System.Drawing.Point(515, 500)
        Label138.Name = "Label138"
        Label138.Size = New System.Drawing.Size(122, 19)
        Label138.TabIndex = 112
        Label138.Text = "Страница 4 из 6"
        '
        'Button12
        '
        Button12.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Button12.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Button12.Location = New System.Drawing.Point(588, 465)
        Button12.Name = "Button12"
        Button12.Size = New System.Drawing.Size(250, 30)
        Button12.TabIndex = 111
        Button12.Text = "Следующая страница"
        Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Button13.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Button13.Location = New System.Drawing.Point(332, 465)
        Button13.Name = "Button13"
        Button13.Size = New System.Drawing.Size(250, 30)
        Button13.TabIndex = 110
        Button13.Text = "Предыдущая страница"
        Button13.UseVisualStyleBackColor = True
        '
        'TabPage20
        '
        TabPage20.BackColor = System.Drawing.Color.White
        TabPage20.Controls.Add(Label159)
        TabPage20.Controls.Add(PictureBox45)
        TabPage20.Controls.Add(Label160)
        TabPage20.Controls.Add(Label161)
        TabPage20.Controls.Add(PictureBox46)
        TabPage20.Controls.Add(Label162)
        TabPage20.Controls.Add(Label163)
        TabPage20.Controls.Add(PictureBox47)
        TabPage20.Controls.Add(Label164)
        TabPage20.Controls.Add(Label165)
        TabPage20.Controls.Add(Label166)
        TabPage20.Controls.Add(PictureBox48)
        TabPage20.Controls.Add(Label167)
        TabPage20.Controls.Add(Label168)
        TabPage20.Controls.Add(Label169)
        TabPage20.Controls.Add(PictureBox49)
        TabPage20.Controls.Add(Label170)
        TabPage20.Controls.Add(Label139)
        TabPage20.Controls.Add(Button15)
        TabPage20.Controls.Add(Button16)
        TabPage20.ForeColor = System.Drawing.Color.Black
        TabPage20.Location = New System.Drawing.Point(4, 28)
        TabPage20.Name = "TabPage20"
        TabPage20.Padding = New System.Windows.Forms.Padding(3)
        TabPage20.Size = New System.Drawing.Size(1151, 574)
        TabPage20.TabIndex = 7
        TabPage20.Text = " Проверка опоры (ветер без гололёда)"
        '
        'Label159
        '
        Label159.AutoSize = True
        Label159.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label159.Location = New System.Drawing.Point(147, 374)
        Label159.Name = "Label159"
        Label159.Size = New System.Drawing.Size(18, 19)
        Label159.TabIndex = 132
        Label159.Text = "="
        '
        'PictureBox45
        '
        PictureBox45.Image = CType(resources.GetObject("PictureBox45.Image"), System.Drawing.Image)
        PictureBox45.Location = New System.Drawing.Point(7, 367)
        PictureBox45.Name = "PictureBox45"
        PictureBox45.Size = New System.Drawing.Size(134, 31)
        PictureBox45.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox45.TabIndex = 131
        PictureBox45.TabStop = False
        '
        'Label160
        '
        Label160.AutoSize = True
        Label160.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label160.Location = New System.Drawing.Point(3, 345)
        Label160.Name = "Label160"
        Label160.Size = New System.Drawing.Size(401, 19)
        Label160.TabIndex = 130
        Label160.Text = "9. Высота точки приложения горизонтальных сил, м::"
        '
        'Label161
        '
        Label161.AutoSize = True
        Label161.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label161.Location = New System.Drawing.Point(173, 300)
        Label161.Name = "Label161"
        Label161.Size = New System.Drawing.Size(18, 19)
        Label161.TabIndex = 129
        Label161.Text = "="
        '
        'PictureBox46
        '
        PictureBox46.Image = CType(resources.GetObject("PictureBox46.Image"), System.Drawing.Image)
        PictureBox46.Location = New System.Drawing.Point(7, 272)
        PictureBox46.Name = "PictureBox46"
        PictureBox46.Size = New System.Drawing.Size(160, Form1.ALink_INTEGER)
        PictureBox46.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox46.TabIndex = 128
        PictureBox46.TabStop = False
        '
        'Label162
        '
        Label162.AutoSize = True
        Label162.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label162.Location = New System.Drawing.Point(3, 250)
        Label162.Name = "Label162"
        Label162.Size = New System.Drawing.Size(341, 19)
        Label162.TabIndex = 127
        Label162.Text = "9. Равнодействующая горизонтальных сил, Н:"
        '
        'Label163
        '
        Label163.AutoSize = True
        Label163.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label163.Location = New System.Drawing.Point(186, 224)
        Label163.Name = "Label163"
        Label163.Size = New System.Drawing.Size(18, 19)
        Label163.TabIndex = 126
        Label163.Text = "="
        '
        'PictureBox47
        '
        PictureBox47.Image = CType(resources.GetObject("PictureBox47.Image"), System.Drawing.Image)
        PictureBox47.Location = New System.Drawing.Point(7, 217)
        PictureBox47.Name = "PictureBox47"
        PictureBox47.Size = New System.Drawing.Size(173, 31)
        PictureBox47.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox47.TabIndex = 125
        PictureBox47.TabStop = False
        '
        'Label164
        '
        Label164.AutoSize = True
        Label164.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label164.Location = New System.Drawing.Point(3, 195)
        Label164.Name = "Label164"
        Label164.Size = New System.Drawing.Size(699, 19)
        Label164.TabIndex = 124
        Label164.Text = "8. Расчетный суммарный изгибающий момент, действующий на абсолютно жесткую опору," &
    " Нм:"
        '
        'Label165
        '
        Label165.AutoSize = True
        Label165.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label165.Location = New System.Drawing.Point(200, 157)
        Label165.Name = "Label165"
        Label165.Size = New System.Drawing.Size(116, 19)
        Label165.TabIndex = 123
        Label165.Text = "итого, Mверт = "
        '
        'Label166
        '
        Label166.AutoSize = True
        Label166.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label166.Location = New System.Drawing.Point(200, 125)
        Label166.Name = "Label166"
        Label166.Size = New System.Drawing.Size(540, 19)
        Label166.TabIndex = 122
        Label166.Text = "где: bпрi - расстояние от провода до оси опоры (см. исходные данные опоры);"
        '
        'PictureBox48
        '
        PictureBox48.Image = CType(resources.GetObject("PictureBox48.Image"), System.Drawing.Image)
        PictureBox48.Location = New System.Drawing.Point(7, 122)
        PictureBox48.Name = "PictureBox48"
        PictureBox48.Size = New System.Drawing.Size(187, Form1.ALink_INTEGER)
        PictureBox48.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox48.TabIndex = 121
        PictureBox48.TabStop = False
        '
        'Label167
        '
        Label167.AutoSize = True
        Label167.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label167.Location = New System.Drawing.Point(3, 100)
        Label167.Name = "Label167"
        Label167.Size = New System.Drawing.Size(717, 19)
        Label167.TabIndex = 120
        Label167.Text = "7. Расчетный суммарный вертикальный момент, действующий на абсолютно жесткую опор" &
    "у, Нм:"
        '
        'Label168
        '
        Label168.AutoSize = True
        Label168.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label168.Location = New System.Drawing.Point(280, 58)
        Label168.Name = "Label168"
        Label168.Size = New System.Drawing.Size(108, 19)
        Label168.TabIndex = 119
        Label168.Text = "итого, Mгор = "
        '
        'Label169
        '
        Label169.AutoSize = True
        Label169.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label169.Location = New System.Drawing.Point(280, 26)
        Label169.Name = "Label169"
        Label169.Size = New System.Drawing.Size(738, 19)
        Label169.TabIndex = 118
        Label169.Text = "где: hпрi - высота подвески i-го провода; H - высота надземной части опоры (см. ис" &
    "ходные данные опоры);"
        '
        'PictureBox49
        '
        PictureBox49.Image = CType(resources.GetObject("PictureBox49.Image"), System.Drawing.Image)
        PictureBox49.Location = New System.Drawing.Point(7, 25)
        PictureBox49.Name = "PictureBox49"
        PictureBox49.Size = New System.Drawing.Size(269, Form1.ALink_INTEGER)
        PictureBox49.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox49.TabIndex = 117
        PictureBox49.TabStop = False
        '
        'Label170
        '
        Label170.AutoSize = True
        Label170.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label170.Location = New System.Drawing.Point(3, 3)
        Label170.Name = "Label170"
        Label170.Size = New System.Drawing.Size(810, 19)
        Label170.TabIndex = 116
        Label170.Text = "6. Расчетный суммарный горизонтальный (ветровой) момент, действующий на абсолютно" &
    " жесткую опору, Нм:"
        '
        'Label139
        '
        Label139.AutoSize = True
        Label139.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label139.Location = New System.Drawing.Point(515, 500)
        Label139.Name = "Label139"
        Label139.Size = New System.Drawing.Size(122, 19)
        Label139.TabIndex = 115
        Label139.Text = "Страница 5 из 6"
        '
        'Button15
        '
        Button15.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Button15.Location = New System.Drawing.Point(588, 465)
        Button15.Name = "Button15"
        Button15.Size = New System.Drawing.Size(250, 30)
        Button15.TabIndex = 114
        Button15.Text = "Следующая страница"
        Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Button16.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Button16.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Button16.Location = New System.Drawing.Point(332, 465)
        Button16.Name = "Button16"
        Button16.Size = New System.Drawing.Size(250, 30)
        Button16.TabIndex = 113
        Button16.Text = "Предыдущая страница"
        Button16.UseVisualStyleBackColor = True
        '
        'TabPage21
        '
        TabPage21.BackColor = System.Drawing.Color.White
        TabPage21.Controls.Add(PictureBox50)
        TabPage21.Controls.Add(PictureBox51)
        TabPage21.Controls.Add(Label171)
        TabPage21.Controls.Add(PictureBox52)
        TabPage21.Controls.Add(Label172)
        TabPage21.Controls.Add(Label173)
        TabPage21.Controls.Add(Label174)
        TabPage21.Controls.Add(PictureBox53)
        TabPage21.Controls.Add(Label175)
        TabPage21.Controls.Add(Label176)
        TabPage21.Controls.Add(PictureBox54)
        TabPage21.Controls.Add(Label177)
        TabPage21.Controls.Add(Label178)
        TabPage21.Controls.Add(Label179)
        TabPage21.Controls.Add(PictureBox55)
        TabPage21.Controls.Add(Label180)
        TabPage21.Controls.Add(Label181)
        TabPage21.Controls.Add(ComboBox23)
        TabPage21.Controls.Add(Label182)
        TabPage21.Controls.Add(Label183)
        TabPage21.Controls.Add(Label184)
        TabPage21.Controls.Add(Label185)
        TabPage21.Controls.Add(PictureBox56)
        TabPage21.Controls.Add(Label186)
        TabPage21.Controls.Add(Label140)
        TabPage21.Controls.Add(Button18)
        TabPage21.ForeColor = System.Drawing.Color.Black
        TabPage21.Location = New System.Drawing.Point(4, 28)
        TabPage21.Name = "TabPage21"
        TabPage21.Padding = New System.Windows.Forms.Padding(3)
        TabPage21.Size = New System.Drawing.Size(1151, 574)
        TabPage21.TabIndex = 8
        TabPage21.Text = " Проверка опоры (ветер без гололёда)"
        '
        'PictureBox50
        '
        PictureBox50.Image = CType(resources.GetObject("PictureBox50.Image"), System.Drawing.Image)
        PictureBox50.Location = New System.Drawing.Point(57, 427)
        PictureBox50.Name = "PictureBox50"
        PictureBox50.Size = New System.Drawing.Size(25, 25)
        PictureBox50.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox50.TabIndex = 154
        PictureBox50.TabStop = False
        PictureBox50.Visible = False
        '
        'PictureBox51
        '
        PictureBox51.Image = CType(resources.GetObject("PictureBox51.Image"), System.Drawing.Image)
        PictureBox51.Location = New System.Drawing.Point(26, 427)
        PictureBox51.Name = "PictureBox51"
        PictureBox51.Size = New System.Drawing.Size(25, 25)
        PictureBox51.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox51.TabIndex = 153
        PictureBox51.TabStop = False
        PictureBox51.Visible = False
        '
        'Label171
        '
        Label171.AutoSize = True
        Label171.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label171.Location = New System.Drawing.Point(224, 408)
        Label171.Name = "Label171"
        Label171.Size = New System.Drawing.Size(18, 19)
        Label171.TabIndex = 152
        Label171.Text = "="
        '
        'PictureBox52
        '
        PictureBox52.Image = CType(resources.GetObject("PictureBox52.Image"), System.Drawing.Image)
        PictureBox52.Location = New System.Drawing.Point(107, 402)
        PictureBox52.Name = "PictureBox52"
        PictureBox52.Size = New System.Drawing.Size(111, 31)
        PictureBox52.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox52.TabIndex = 151
        PictureBox52.TabStop = False
        '
        'Label172
        '
        Label172.AutoSize = True
        Label172.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label172.Location = New System.Drawing.Point(3, 405)
        Label172.Name = "Label172"
        Label172.Size = New System.Drawing.Size(98, 19)
        Label172.TabIndex = 150
        Label172.Text = "14. Условие:"
        '
        'Label173
        '
        Label173.AutoSize = True
        Label173.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label173.Location = New System.Drawing.Point(503, 372)
        Label173.Name = "Label173"
        Label173.Size = New System.Drawing.Size(18, 19)
        Label173.TabIndex = 149
        Label173.Text = "="
        '
        'Label174
        '
        Label174.AutoSize = True
        Label174.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label174.Location = New System.Drawing.Point(317, 327)
        Label174.Name = "Label174"
        Label174.Size = New System.Drawing.Size(18, 19)
        Label174.TabIndex = 148
        Label174.Text = "="
        '
        'PictureBox53
        '
        PictureBox53.Image = CType(resources.GetObject("PictureBox53.Image"), System.Drawing.Image)
        PictureBox53.Location = New System.Drawing.Point(321, 365)
        PictureBox53.Name = "PictureBox53"
        PictureBox53.Size = New System.Drawing.Size(173, 31)
        PictureBox53.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox53.TabIndex = 147
        PictureBox53.TabStop = False
        '
        'Label175
        '
        Label175.AutoSize = True
        Label175.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label175.Location = New System.Drawing.Point(3, 365)
        Label175.Name = "Label175"
        Label175.Size = New System.Drawing.Size(308, 19)
        Label175.TabIndex = 146
        Label175.Text = "13. Суммарный изгибающий момент, Нм:"
        '
        'Label176
        '
        Label176.AutoSize = True
        Label176.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label176.Location = New System.Drawing.Point(317, 295)
        Label176.Name = "Label176"
        Label176.Size = New System.Drawing.Size(531, 19)
        Label176.TabIndex = 145
        Label176.Text = "где: mст.н. - масса надземной части стойки, кг (см. исходные данные опоры);"
        '
        'PictureBox54
        '
        PictureBox54.Image = CType(resources.GetObject("PictureBox54.Image"), System.Drawing.Image)
        PictureBox54.Location = New System.Drawing.Point(7, 292)
        PictureBox54.Name = "PictureBox54"
        PictureBox54.Size = New System.Drawing.Size(304, Form1.ALink_INTEGER)
        PictureBox54.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox54.TabIndex = 144
        PictureBox54.TabStop = False
        '
        'Label177
        '
        Label177.AutoSize = True
        Label177.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label177.Location = New System.Drawing.Point(3, 270)
        Label177.Name = "Label177"
        Label177.Size = New System.Drawing.Size(548, 19)
        Label177.TabIndex = 143
        Label177.Text = "12. Расчетный суммарный изгибающий момент от вертикальных сил, Нм:"
        '
        'Label178
        '
        Label178.AutoSize = True
        Label178.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label178.Location = New System.Drawing.Point(489, 213)
        Label178.Name = "Label178"
        Label178.Size = New System.Drawing.Size(18, 19)
        Label178.TabIndex = 142
        Label178.Text = "="
        '
        'Label179
        '
        Label179.AutoSize = True
        Label179.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label179.Location = New System.Drawing.Point(487, 157)
        Label179.Name = "Label179"
        Label179.Size = New System.Drawing.Size(515, 19)
        Label179.TabIndex = 141
        Label179.Text = "где: hцт - высота центра тяжести стойки, м  (см. исходные данные опоры);"
        '
        'PictureBox55
        '
        PictureBox55.Image = CType(resources.GetObject("PictureBox55.Image"), System.Drawing.Image)
        PictureBox55.Location = New System.Drawing.Point(7, 157)
        PictureBox55.Name = "PictureBox55"
        PictureBox55.Size = New System.Drawing.Size(474, 109)
        PictureBox55.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox55.TabIndex = 140
        PictureBox55.TabStop = False
        '
        'Label180
        '
        Label180.AutoSize = True
        Label180.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label180.Location = New System.Drawing.Point(3, 135)
        Label180.Name = "Label180"
        Label180.Size = New System.Drawing.Size(469, 19)
        Label180.TabIndex = 139
        Label180.Text = "11. Прогиб в центре тяжести надземной части стойки опоры, м:"
        '
        'Label181
        '
        Label181.AutoSize = True
        Label181.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label181.Location = New System.Drawing.Point(703, 111)
        Label181.Name = "Label181"
        Label181.Size = New System.Drawing.Size(18, 19)
        Label181.TabIndex = 138
        Label181.Text = "="
        '
        'ComboBox23
        '
        ComboBox23.BackColor = System.Drawing.Color.Silver
        ComboBox23.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox23.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox23.ForeColor = System.Drawing.Color.Black
        ComboBox23.FormattingEnabled = True
        ComboBox23.Items.AddRange(New Object() {"- для свободностоящих одностоечных опор ВЛ до 35кВ", "- для свободностоящих одностоечных стальных опор", "- для свободностоящих портальных стальных опор", "- для свободностоящих железобетонных опор на центрифугированных стойках", "- для железобетонных стальных опор с оттяжками при шарнирном креплении к фундамента" &
        "м", "- для деревянных опор"})
        ComboBox23.Location = New System.Drawing.Point(527, 109)
        ComboBox23.Name = "ComboBox23"
        ComboBox23.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox23.Size = New System.Drawing.Size(170, 26)
        ComboBox23.TabIndex = 137
        '
        'Label182
        '
        Label182.AutoSize = True
        Label182.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label182.Location = New System.Drawing.Point(489, 111)
        Label182.Name = "Label182"
        Label182.Size = New System.Drawing.Size(32, 19)
        Label182.TabIndex = 136
        Label182.Text = "для"
        '
        'Label183
        '
        Label183.AutoSize = True
        Label183.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label183.Location = New System.Drawing.Point(487, 75)
        Label183.Name = "Label183"
        Label183.Size = New System.Drawing.Size(580, 19)
        Label183.TabIndex = 135
        Label183.Text = "      в - угол поворота стойки в опорном сечении, рад (см. исходные данные опоры);" &
    ""
        '
        'Label184
        '
        Label184.AutoSize = True
        Label184.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label184.Location = New System.Drawing.Point(487, 50)
        Label184.Name = "Label184"
        Label184.Size = New System.Drawing.Size(503, 19)
        Label184.TabIndex = 134
        Label184.Text = "     1/p - кривизна в опорном сечении, 1/м (см. исходные данные опоры);"
        '
        'Label185
        '
        Label185.AutoSize = True
        Label185.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label185.Location = New System.Drawing.Point(487, 25)
        Label185.Name = "Label185"
        Label185.Size = New System.Drawing.Size(446, 19)
        Label185.TabIndex = 133
        Label185.Text = "где: hзад - глубина заделки опоры (см. исходные данные опоры);"
        '
        'PictureBox56
        '
        PictureBox56.Image = CType(resources.GetObject("PictureBox56.Image"), System.Drawing.Image)
        PictureBox56.Location = New System.Drawing.Point(7, 25)
        PictureBox56.Name = "PictureBox56"
        PictureBox56.Size = New System.Drawing.Size(474, 109)
        PictureBox56.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox56.TabIndex = 132
        PictureBox56.TabStop = False
        '
        'Label186
        '
        Label186.AutoSize = True
        Label186.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label186.Location = New System.Drawing.Point(3, 3)
        Label186.Name = "Label186"
        Label186.Size = New System.Drawing.Size(321, 19)
        Label186.TabIndex = 131
        Label186.Text = "10. Прогиб в точке крепления проводов, м:"
        '
        'Label140
        '
        Label140.AutoSize = True
        Label140.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label140.Location = New System.Drawing.Point(500, 500)
        Label140.Name = "Label140"
        Label140.Size = New System.Drawing.Size(122, 19)
        Label140.TabIndex = 118
        Label140.Text = "Страница 6 из 6"
        '
        'Button18
        '
        Button18.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button18.Image = CType(resources.GetObject("Button18.Image"), System.Drawing.Image)
        Button18.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Button18.Location = New System.Drawing.Point(435, 465)
        Button18.Name = "Button18"
        Button18.Size = New System.Drawing.Size(250, 30)
        Button18.TabIndex = 116
        Button18.Text = "Предыдущая страница"
        Button18.UseVisualStyleBackColor = True
        '
        'ToolStrip8
        '
        ToolStrip8.AutoSize = False
        ToolStrip8.BackColor = System.Drawing.Color.DarkGreen
        ToolStrip8.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButton28, ToolStripButton29, ToolStripSeparator18, ToolStripButton8})
        ToolStrip8.Location = New System.Drawing.Point(0, 0)
        ToolStrip8.Name = "ToolStrip8"
        ToolStrip8.Size = New System.Drawing.Size(1159, 30)
        ToolStrip8.TabIndex = 17
        ToolStrip8.Text = "ToolStrip8"
        '
        'ToolStripButton28
        '
        ToolStripButton28.AutoSize = False
        ToolStripButton28.BackColor = System.Drawing.Color.Yellow
        ToolStripButton28.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripButton28.ForeColor = System.Drawing.Color.Black
        ToolStripButton28.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton28.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        ToolStripButton28.Name = "ToolStripButton28"
        ToolStripButton28.Size = New System.Drawing.Size(96, 23)
        ToolStripButton28.Text = "РАСЧЕТ (F5)"
        '
        'ToolStripButton29
        '
        ToolStripButton29.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        ToolStripButton29.AutoSize = False
        ToolStripButton29.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton29.ForeColor = System.Drawing.Color.Black
        ToolStripButton29.Image = CType(resources.GetObject("ToolStripButton29.Image"), System.Drawing.Image)
        ToolStripButton29.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton29.Name = "ToolStripButton29"
        ToolStripButton29.Size = New System.Drawing.Size(126, 23)
        ToolStripButton29.Text = "Сохранить в Word"
        ToolStripButton29.ToolTipText = "Сохранить результат в Word"
        ToolStripButton29.Visible = False
        '
        'ToolStripSeparator18
        '
        ToolStripSeparator18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        ToolStripSeparator18.Name = "ToolStripSeparator18"
        ToolStripSeparator18.Size = New System.Drawing.Size(6, 30)
        ToolStripSeparator18.Visible = False
        '
        'ToolStripButton8
        '
        ToolStripButton8.AutoSize = False
        ToolStripButton8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton8.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripButton8.ForeColor = System.Drawing.Color.Black
        ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton8.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        ToolStripButton8.Name = "ToolStripButton8"
        ToolStripButton8.Size = New System.Drawing.Size(92, 23)
        ToolStripButton8.Text = "ПРОВЕРКА"
        ToolStripButton8.Visible = False
        '
        'TabPage1
        '
        TabPage1.BackColor = System.Drawing.Color.White
        TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage1.Controls.Add(Me.DataGridView1)
        TabPage1.Controls.Add(Me.ToolStrip2)
        TabPage1.Controls.Add(Me.GroupBox1)
        TabPage1.Location = New System.Drawing.Point(4, 28)
        TabPage1.Name = "TabPage1"
        TabPage1.Padding = New System.Windows.Forms.Padding(3)
        TabPage1.Size = New System.Drawing.Size(1476, 650)
        TabPage1.TabIndex = 2
        TabPage1.Text = "Электрический расчет (старый)"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle478.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle478.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle478.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle478.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle478.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle478.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle478.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle478
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn4, Me.Column1, Me.Column2, Me.Column4, Me.Column3, Me.Column5, Me.Column6, Me.Column7, Me.Column43, Me.Column44, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12, Me.Column28, Me.Column29, Me.Column40})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.GridColor = System.Drawing.Color.Black
        Me.DataGridView1.Location = New System.Drawing.Point(223, 33)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 10
        Me.DataGridView1.Size = New System.Drawing.Size(1246, 610)
        Me.DataGridView1.TabIndex = 16
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle479.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle479.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle479.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle479.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle479
        Me.DataGridViewTextBoxColumn1.HeaderText = "№ опоры"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 90
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.ContextMenuStrip = Me.ContextMenuStrip3
        DataGridViewCellStyle480.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle480.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle480.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle480
        Me.DataGridViewTextBoxColumn4.HeaderText = "Мощность, кВт"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 130
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip3.ShowImageMargin = False
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(190, 92)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripMenuItem3.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItem3.Text = "1. 3ф. нагрузка"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItem4.Text = "2. 1ф. нагрузка (фаза №1)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItem5.Text = "3. 1ф. нагрузка (фаза №2)"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItem6.Text = "4. 1ф. нагрузка (фаза №3)"
        '
        'Column1
        '
        DataGridViewCellStyle481.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle481.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle481.ForeColor = System.Drawing.Color.Black
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle481
        Me.Column1.HeaderText = "Cos fi"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 60
        '
        'Column2
        '
        DataGridViewCellStyle482.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle482.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle482.ForeColor = System.Drawing.Color.Black
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle482
        Me.Column2.HeaderText = "Длина, м"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 90
        '
        'Column4
        '
        Me.Column4.ContextMenuStrip = Me.ContextMenuStrip2
        DataGridViewCellStyle483.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle483.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle483.ForeColor = System.Drawing.Color.Black
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle483
        Me.Column4.HeaderText = "Провод TELREVAN"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 205
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(160, 26)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Image = CType(resources.GetObject("ToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(159, 22)
        Me.ToolStripMenuItem2.Text = "Провод/кабель"
        '
        'Column3
        '
        DataGridViewCellStyle484.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle484.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle484.ForeColor = System.Drawing.Color.Black
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle484
        Me.Column3.HeaderText = "Ro, Ом/км"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.ToolTipText = "Удельное активное сопротивление фазного проводника"
        Me.Column3.Visible = False
        '
        'Column5
        '
        DataGridViewCellStyle485.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle485.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle485.ForeColor = System.Drawing.Color.Black
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle485
        Me.Column5.HeaderText = "Xo, Ом/км"
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column5.ToolTipText = "Удельное реактивное сопротивление фазного проводника"
        Me.Column5.Visible = False
        '
        'Column6
        '
        DataGridViewCellStyle486.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle486.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle486.ForeColor = System.Drawing.Color.Black
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle486
        Me.Column6.HeaderText = "Iдоп, А"
        Me.Column6.Name = "Column6"
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Visible = False
        Me.Column6.Width = Form1.ALink_INTEGER
        '
        'Column7
        '
        Me.Column7.HeaderText = "Проект"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column7.Visible = False
        '
        'Column43
        '
        DataGridViewCellStyle487.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle487.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle487.ForeColor = System.Drawing.Color.Black
        Me.Column43.DefaultCellStyle = DataGridViewCellStyle487
        Me.Column43.HeaderText = "Ro0 Ом/км"
        Me.Column43.Name = "Column43"
        Me.Column43.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column43.ToolTipText = "Удельное активное сопротивление нулевого проводника"
        Me.Column43.Visible = False
        '
    End Sub

End Class
