Partial Class ПРОЕКТ
    Inherits System.Windows.Forms.Form

    'Форма проекта: слева список проектов, справа данные линии (две вкладки) и таблицы опор.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ПрефОоры = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.НомОпоры = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Column6 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn50 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox200 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridView22 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DataGridViewComboBoxColumn4 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewImageColumn5 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox20 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboBox21 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox40 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ComboBox100 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox101 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel21 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox103 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox102 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox104 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel23 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ComboBox105 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox107 = New System.Windows.Forms.TextBox()
        Me.ComboBox106 = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel25 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboBox108 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel26 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox109 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel28 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox111 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel27 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox110 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel29 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel30 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel31 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox108 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton4, Me.ToolStripSeparator2, Me.ToolStripButton5, Me.ToolStripButton6})
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.ToolStripButton2, Me.ToolStripButton3})
        Me.ToolStripLabel1.Visible = False
        Me.ToolStripButton1.Visible = False
        Me.ToolStripButton4.Visible = False
        Me.ToolStripButton5.Visible = False
        Me.ToolStripButton6.Visible = False
        Me.ToolStripLabel2.Text = "Данные проекта"
        Me.ToolStripButton2.Text = "Сохранить"
        Me.ToolStripButton3.Text = "Отменить"
        Me.TabPage1.Text = "Линия"
        Me.TabPage2.Text = "Оформление"
        Me.TabPage6.Text = "Провод/Кабель"
        Me.TabPage7.Text = "Добавить"
        Me.GroupBox4.Text = "Опора"
        Me.Label1.Text = "Имя линии:"
        Me.Label2.Text = "Типовой проект:"
        Me.Button1.Visible = False
        Me.Label3.Text = "Номер первой опоры:"
        Me.Button6.Visible = False
        Me.Label4.Text = "Напряжение:"
        Me.Label5.Text = "Район:"
        Me.Label6.Text = "Марка опоры:"
        Me.Button2.Visible = False
        Me.Label7.Text = "Длина пролёта:"
        Me.Button10.Text = "L="
        Me.CheckBox1.Text = "Ответвление"
        Me.Label8.Text = "Вид выноски:"
        Me.Label24.Text = "Выноска:"
        Me.Label9.Text = "Сечение:"
        Me.Label10.Text = "Траверса:"
        Me.Label11.Text = "Высота, м:"
        Me.Label12.Text = "Слой:"
        Me.CheckBox7.Text = "Цвет по слою"
        Me.Button11.Text = "Цвет"
        Me.Label13.Text = "Изоляторы:"
        Me.Label14.Text = "Линия:"
        Me.Label15.Text = "Грунт:"
        Me.CheckBox13.Text = "Освещение"
        Me.Label16.Text = "Шрифт:"
        Me.Label17.Text = "Масштаб:"
        Me.Label18.Text = "Высота текста:"
        Me.Label19.Text = "Ширина текста:"
        Me.CheckBox104.Text = "Подписывать опоры"
        Me.Label20.Text = "Положение выноски:"
        Me.Label22.Text = "Шаг, м:"
        Me.Label21.Text = "Шаг пикета:"
        Me.Label23.Text = "Округление:"
        Me.CheckBox109.Text = "Подписывать пролёты"
        Me.CheckBox110.Text = "Подписывать провода"
        Me.CheckBox111.Text = "Подписывать оборудование"
        Me.Label25.Text = "Освещение:"
        Me.Button15.Text = "Настройки..."
        Me.Label200.Text = ""
        Me.Label100.Text = ""
        Me.CheckBox2.Text = "Пикетаж"
        Me.Button3.Visible = False
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.DataGridView1.Name = "DataGridView1"
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.Label2.Name = "Label2"
        Me.Label2.AutoSize = True
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.Name = "Button1"
        Me.Button1.AutoSize = True
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.ПрефОоры.Name = "ПрефОоры"
        Me.ПрефОоры.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Name = "Label3"
        Me.Label3.AutoSize = True
        Me.НомОпоры.Name = "НомОпоры"
        Me.НомОпоры.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.Button6.Name = "Button6"
        Me.Button6.AutoSize = True
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.Label4.Name = "Label4"
        Me.Label4.AutoSize = True
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage2.Name = "TabPage2"
        Me.Column6.Name = "Column6"
        Me.Column2.Name = "Column2"
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.ComboBox200.Name = "ComboBox200"
        Me.ComboBox200.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Name = "Label5"
        Me.Label5.AutoSize = True
        Me.TabControl3.Name = "TabControl3"
        Me.TabPage6.Name = "TabPage6"
        Me.DataGridView2.Name = "DataGridView2"
        Me.GroupBox4.Name = "GroupBox4"
        Me.TabPage7.Name = "TabPage7"
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.Column4.Name = "Column4"
        Me.Column5.Name = "Column5"
        Me.DataGridView22.Name = "DataGridView22"
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.Button2.Name = "Button2"
        Me.Button2.AutoSize = True
        Me.Label6.Name = "Label6"
        Me.Label6.AutoSize = True
        Me.DataGridViewComboBoxColumn4.Name = "DataGridViewComboBoxColumn4"
        Me.DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.Column7.Name = "Column7"
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.Label7.Name = "Label7"
        Me.Label7.AutoSize = True
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10.Name = "Button10"
        Me.Button10.AutoSize = True
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.AutoSize = True
        Me.Label8.Name = "Label8"
        Me.Label8.AutoSize = True
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.Label24.Name = "Label24"
        Me.Label24.AutoSize = True
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Name = "Label9"
        Me.Label9.AutoSize = True
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(20, 20)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.Label10.Name = "Label10"
        Me.Label10.AutoSize = True
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Name = "Label11"
        Me.Label11.AutoSize = True
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Name = "Label12"
        Me.Label12.AutoSize = True
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.AutoSize = True
        Me.Button11.Name = "Button11"
        Me.Button11.AutoSize = True
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.Label13.Name = "Label13"
        Me.Label13.AutoSize = True
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.Label14.Name = "Label14"
        Me.Label14.AutoSize = True
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.ComboBox40.Name = "ComboBox40"
        Me.ComboBox40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Name = "Label15"
        Me.Label15.AutoSize = True
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.AutoSize = True
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.Label16.Name = "Label16"
        Me.Label16.AutoSize = True
        Me.ComboBox100.Name = "ComboBox100"
        Me.ComboBox100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.Label17.Name = "Label17"
        Me.Label17.AutoSize = True
        Me.ComboBox101.Name = "ComboBox101"
        Me.ComboBox101.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
        Me.TextBox103.Name = "TextBox103"
        Me.TextBox103.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.Name = "Label19"
        Me.Label19.AutoSize = True
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        Me.TextBox102.Name = "TextBox102"
        Me.TextBox102.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.Name = "Label18"
        Me.Label18.AutoSize = True
        Me.TableLayoutPanel22.Name = "TableLayoutPanel22"
        Me.CheckBox104.Name = "CheckBox104"
        Me.CheckBox104.AutoSize = True
        Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
        Me.Label20.Name = "Label20"
        Me.Label20.AutoSize = True
        Me.ComboBox105.Name = "ComboBox105"
        Me.ComboBox105.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.Label22.Name = "Label22"
        Me.Label22.AutoSize = True
        Me.TextBox107.Name = "TextBox107"
        Me.TextBox107.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox106.Name = "ComboBox106"
        Me.ComboBox106.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox106.Items.AddRange(New Object() {"0,1", "0,2", "0,5", "1", "2", "5"})
        Me.Label21.Name = "Label21"
        Me.Label21.AutoSize = True
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.Label23.Name = "Label23"
        Me.Label23.AutoSize = True
        Me.ComboBox108.Name = "ComboBox108"
        Me.ComboBox108.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.CheckBox109.Name = "CheckBox109"
        Me.CheckBox109.AutoSize = True
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.CheckBox111.Name = "CheckBox111"
        Me.CheckBox111.AutoSize = True
        Me.TableLayoutPanel27.Name = "TableLayoutPanel27"
        Me.CheckBox110.Name = "CheckBox110"
        Me.CheckBox110.AutoSize = True
        Me.TableLayoutPanel29.Name = "TableLayoutPanel29"
        Me.Label25.Name = "Label25"
        Me.Label25.AutoSize = True
        Me.Button15.Name = "Button15"
        Me.Button15.AutoSize = True
        Me.Label200.Name = "Label200"
        Me.Label200.AutoSize = True
        Me.Label100.Name = "Label100"
        Me.Label100.AutoSize = True
        Me.TableLayoutPanel30.Name = "TableLayoutPanel30"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.AutoSize = True
        Me.Button3.Name = "Button3"
        Me.Button3.AutoSize = True
        Me.TableLayoutPanel31.Name = "TableLayoutPanel31"
        Me.TextBox108.Name = "TextBox108"
        Me.TextBox108.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Height = 30
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.3!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.3!))
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBox1, 1, 0)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.3!))
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Height = 30
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.ПрефОоры, 2, 0)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.НомОпоры, 3, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Height = 30
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Button6, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Height = 30
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.ComboBox19, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Height = 30
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.ComboBox200, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Height = 30
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label6, 0, 0)
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Button2, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel7.Height = 30
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.3!))
        Me.TableLayoutPanel8.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.3!))
        Me.TableLayoutPanel8.Controls.Add(Me.ComboBox7, 1, 0)
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.3!))
        Me.TableLayoutPanel8.Controls.Add(Me.Button10, 2, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel8.Height = 30
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.CheckBox1, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel9.Height = 30
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.ComboBox10, 1, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel10.Height = 30
        Me.TableLayoutPanel11.ColumnCount = 4
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.ComboBox11, 1, 0)
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.Label11, 2, 0)
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.TextBox11, 3, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel11.Height = 30
        Me.TableLayoutPanel12.ColumnCount = 5
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.Label24, 0, 0)
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.TextBox12, 1, 0)
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.Label9, 2, 0)
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.ComboBox2, 3, 0)
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.PictureBox3, 4, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel12.Height = 30
        Me.TableLayoutPanel13.ColumnCount = 4
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.ComboBox20, 1, 0)
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.CheckBox7, 2, 0)
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.Button11, 3, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel13.Height = 30
        Me.TableLayoutPanel14.ColumnCount = 2
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.ComboBox8, 1, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel14.Height = 30
        Me.TableLayoutPanel15.ColumnCount = 2
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.ComboBox21, 1, 0)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel15.Height = 30
        Me.TableLayoutPanel16.ColumnCount = 2
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.ComboBox40, 1, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel16.Height = 30
        Me.TableLayoutPanel17.ColumnCount = 1
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.CheckBox13, 0, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel17.Height = 30
        Me.TableLayoutPanel18.ColumnCount = 2
        Me.TableLayoutPanel18.RowCount = 1
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.Label16, 0, 0)
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.ComboBox100, 1, 0)
        Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel18.Height = 30
        Me.TableLayoutPanel19.ColumnCount = 2
        Me.TableLayoutPanel19.RowCount = 1
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.Label17, 0, 0)
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.ComboBox101, 1, 0)
        Me.TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel19.Height = 30
        Me.TableLayoutPanel20.ColumnCount = 2
        Me.TableLayoutPanel20.RowCount = 1
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel20.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel20.Controls.Add(Me.TextBox102, 1, 0)
        Me.TableLayoutPanel20.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel20.Height = 30
        Me.TableLayoutPanel21.ColumnCount = 2
        Me.TableLayoutPanel21.RowCount = 1
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel21.Controls.Add(Me.Label19, 0, 0)
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel21.Controls.Add(Me.TextBox103, 1, 0)
        Me.TableLayoutPanel21.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel21.Height = 30
        Me.TableLayoutPanel22.ColumnCount = 1
        Me.TableLayoutPanel22.RowCount = 1
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.Controls.Add(Me.CheckBox104, 0, 0)
        Me.TableLayoutPanel22.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel22.Height = 30
        Me.TableLayoutPanel23.ColumnCount = 2
        Me.TableLayoutPanel23.RowCount = 1
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel23.Controls.Add(Me.Label20, 0, 0)
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel23.Controls.Add(Me.ComboBox105, 1, 0)
        Me.TableLayoutPanel23.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel23.Height = 30
        Me.TableLayoutPanel24.ColumnCount = 4
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.Label22, 0, 0)
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.TextBox107, 1, 0)
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.Label21, 2, 0)
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.ComboBox106, 3, 0)
        Me.TableLayoutPanel24.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel24.Height = 30
        Me.TableLayoutPanel25.ColumnCount = 2
        Me.TableLayoutPanel25.RowCount = 1
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel25.Controls.Add(Me.Label23, 0, 0)
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel25.Controls.Add(Me.ComboBox108, 1, 0)
        Me.TableLayoutPanel25.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel25.Height = 30
        Me.TableLayoutPanel26.ColumnCount = 1
        Me.TableLayoutPanel26.RowCount = 1
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.Controls.Add(Me.CheckBox109, 0, 0)
        Me.TableLayoutPanel26.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel26.Height = 30
        Me.TableLayoutPanel27.ColumnCount = 1
        Me.TableLayoutPanel27.RowCount = 1
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel27.Controls.Add(Me.CheckBox110, 0, 0)
        Me.TableLayoutPanel27.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel27.Height = 30
        Me.TableLayoutPanel28.ColumnCount = 1
        Me.TableLayoutPanel28.RowCount = 1
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel28.Controls.Add(Me.CheckBox111, 0, 0)
        Me.TableLayoutPanel28.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel28.Height = 30
        Me.TableLayoutPanel29.ColumnCount = 4
        Me.TableLayoutPanel29.RowCount = 1
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel29.Controls.Add(Me.Label25, 0, 0)
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel29.Controls.Add(Me.Button15, 1, 0)
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel29.Controls.Add(Me.Label200, 2, 0)
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel29.Controls.Add(Me.Label100, 3, 0)
        Me.TableLayoutPanel29.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel29.Height = 30
        Me.TableLayoutPanel30.ColumnCount = 2
        Me.TableLayoutPanel30.RowCount = 1
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel30.Controls.Add(Me.CheckBox2, 0, 0)
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel30.Controls.Add(Me.Button3, 1, 0)
        Me.TableLayoutPanel30.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel30.Height = 30
        Me.TableLayoutPanel31.ColumnCount = 1
        Me.TableLayoutPanel31.RowCount = 1
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel31.Controls.Add(Me.TextBox108, 0, 0)
        Me.TableLayoutPanel31.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel31.Height = 30
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel17)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel16)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel15)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel14)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel13)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel12)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel11)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel10)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel9)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel8)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage2.AutoScroll = True
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel31)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel30)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel29)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel28)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel27)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel26)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel25)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel24)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel23)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel22)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel21)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel20)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel19)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel18)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6, Me.Column2, Me.DataGridViewTextBoxColumn50})
        Me.Column6.HeaderText = ""
        Me.Column2.HeaderText = "Проект"
        Me.DataGridViewTextBoxColumn50.HeaderText = ""
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn2, Me.DataGridViewComboBoxColumn1, Me.DataGridViewImageColumn2, Me.DataGridViewTextBoxColumn2, Me.Column4, Me.Column5})
        Me.DataGridViewComboBoxColumn2.HeaderText = "Провод/Кабель"
        Me.DataGridViewComboBoxColumn1.HeaderText = "Кол-во"
        Me.DataGridViewComboBoxColumn1.Visible = False
        Me.DataGridViewImageColumn2.HeaderText = ""
        Me.DataGridViewTextBoxColumn2.HeaderText = ""
        Me.Column4.HeaderText = ""
        Me.Column5.HeaderText = ""
        Me.DataGridView22.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn4, Me.DataGridViewImageColumn5, Me.DataGridViewTextBoxColumn4, Me.DataGridViewImageColumn1, Me.Column7})
        Me.DataGridViewComboBoxColumn4.HeaderText = "Линия"
        Me.DataGridViewImageColumn5.HeaderText = ""
        Me.DataGridViewTextBoxColumn4.HeaderText = ""
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.Column7.HeaderText = ""
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView22.AllowUserToAddRows = False
        Me.DataGridView22.RowHeadersVisible = False
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox4.Height = 24
        Me.TabPage6.Controls.Add(Me.DataGridView2)
        Me.TabPage6.Controls.Add(Me.GroupBox4)
        Me.TabPage7.Controls.Add(Me.DataGridView22)
        Me.TabControl3.Controls.Add(Me.TabPage6)
        Me.TabControl3.Controls.Add(Me.TabPage7)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Panel1.Controls.Add(Me.TabControl1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TabControl3)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Panel1.Controls.Add(Me.DataGridView1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ПРОЕКТ"
        Me.Text = "Проект"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
