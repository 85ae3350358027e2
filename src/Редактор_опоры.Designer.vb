Partial Class Редактор_опоры
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.LabelMarka1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LabelMarka2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxLL = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxLR = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox3 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox4 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox5 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.DataGridView50 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox6 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox7 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.Column9 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column17 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn112 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn113 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn114 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn27 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewButtonColumn1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewComboBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn5 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn7 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewButtonColumn2 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SuspendLayout()
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Visible = False
        Me.ContextMenuStrip1.Items.Add(Me.ToolStripMenuItem1)
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "Удалить строку"
        Me.ContextMenuStrip2.Items.Add(Me.ToolStripMenuItem2)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Опора №:"
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel1.Controls.Add(Me.Label1)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Width = 150
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Марка опоры:"
        Me.Label2.AutoSize = True
        Me.TableLayoutPanel1.Controls.Add(Me.Label2)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Width = 200
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox1)
        Me.LabelMarka1.Name = "LabelMarka1"
        Me.LabelMarka1.Text = ""
        Me.LabelMarka1.AutoSize = True
        Me.TableLayoutPanel1.Controls.Add(Me.LabelMarka1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1)
        Me.Button1.Name = "Button1"
        Me.Button1.Visible = False
        Me.Button1.AutoSize = True
        Me.TableLayoutPanel1.Controls.Add(Me.Button1)
        Me.Button2.Name = "Button2"
        Me.Button2.Visible = False
        Me.Button2.AutoSize = True
        Me.TableLayoutPanel1.Controls.Add(Me.Button2)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.AutoSize = True
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel9)
        Me.Button5.Name = "Button5"
        Me.Button5.Visible = False
        Me.Button5.AutoSize = True
        Me.TableLayoutPanel9.Controls.Add(Me.Button5)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = ""
        Me.Label8.AutoSize = True
        Me.TableLayoutPanel3.Controls.Add(Me.Label8)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = ""
        Me.Label9.AutoSize = True
        Me.TableLayoutPanel3.Controls.Add(Me.Label9)
        Me.LabelMarka2.Name = "LabelMarka2"
        Me.LabelMarka2.Text = ""
        Me.LabelMarka2.AutoSize = True
        Me.TableLayoutPanel2.Controls.Add(Me.LabelMarka2)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = ""
        Me.Label10.AutoSize = True
        Me.TableLayoutPanel2.Controls.Add(Me.Label10)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox2)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Слева, м:"
        Me.Label3.AutoSize = True
        Me.TableLayoutPanel4.Controls.Add(Me.Label3)
        Me.TextBoxLL.Name = "TextBoxLL"
        Me.TextBoxLL.Width = 80
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxLL)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel5)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Положение:"
        Me.Label4.AutoSize = True
        Me.TableLayoutPanel5.Controls.Add(Me.Label4)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Width = 160
        Me.TableLayoutPanel5.Controls.Add(Me.TrackBar1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Panel2.Controls.Add(Me.Panel3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.AutoScroll = True
        Me.Panel3.Controls.Add(Me.TableLayoutPanel3)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = ""
        Me.Label11.AutoSize = True
        Me.TableLayoutPanel3.Controls.Add(Me.Label11)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.TableLayoutPanel3.Controls.Add(Me.PictureBox3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel7)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Справа:"
        Me.Label5.AutoSize = True
        Me.TableLayoutPanel7.Controls.Add(Me.Label5)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel7.Controls.Add(Me.TableLayoutPanel8)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Длина"
        Me.Label6.AutoSize = True
        Me.TableLayoutPanel8.Controls.Add(Me.Label6)
        Me.TextBoxLR.Name = "TextBoxLR"
        Me.TextBoxLR.Width = 80
        Me.TableLayoutPanel8.Controls.Add(Me.TextBoxLR)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "м"
        Me.Label7.AutoSize = True
        Me.TableLayoutPanel8.Controls.Add(Me.Label7)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel6)
        Me.Button3.Name = "Button3"
        Me.Button3.Visible = False
        Me.Button3.AutoSize = True
        Me.TableLayoutPanel6.Controls.Add(Me.Button3)
        Me.Button4.Name = "Button4"
        Me.Button4.Text = "Добавить опору в пролёт"
        Me.Button4.AutoSize = True
        Me.TableLayoutPanel6.Controls.Add(Me.Button4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Отпайки"
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TabPage1.Controls.Add(Me.DataGridView5)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.TabPage1.Controls.Add(Me.ToolStrip1)
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "ДОБАВИТЬ"
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStrip1.Items.Add(Me.ToolStripButton1)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStrip1.Items.Add(Me.ToolStripSeparator1)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Text = "Количество:"
        Me.ToolStrip1.Items.Add(Me.ToolStripLabel1)
        Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
        Me.ToolStripComboBox3.Text = "1"
        Me.ToolStrip1.Items.Add(Me.ToolStripComboBox3)
        Me.ToolStripComboBox4.Name = "ToolStripComboBox4"
        Me.ToolStrip1.Items.Add(Me.ToolStripComboBox4)
        Me.ToolStripComboBox5.Name = "ToolStripComboBox5"
        Me.ToolStripComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStrip1.Items.Add(Me.ToolStripComboBox5)
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStrip1.Items.Add(Me.ToolStripComboBox2)
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStrip1.Items.Add(Me.ToolStripSeparator5)
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Visible = False
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStrip1.Items.Add(Me.ToolStripButton7)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Кабели"
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.AllowUserToAddRows = False
        Me.TabPage2.Controls.Add(Me.DataGridView1)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.TabPage2.Controls.Add(Me.ToolStrip2)
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Visible = False
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStrip2.Items.Add(Me.ToolStripButton3)
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStrip2.Items.Add(Me.ToolStripComboBox1)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Дополнительно"
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.DataGridView50.Name = "DataGridView50"
        Me.DataGridView50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView50.AllowUserToAddRows = False
        Me.DataGridView50.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TabPage3.Controls.Add(Me.DataGridView50)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.TabPage3.Controls.Add(Me.ToolStrip3)
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Добавить строку"
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStrip3.Items.Add(Me.ToolStripButton2)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStrip3.Items.Add(Me.ToolStripSeparator2)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Оборудование"
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.AllowUserToAddRows = False
        Me.TabPage4.Controls.Add(Me.DataGridView2)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.TabPage4.Controls.Add(Me.ToolStrip4)
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "Добавить строку"
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStrip4.Items.Add(Me.ToolStripButton4)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStrip4.Items.Add(Me.ToolStripSeparator3)
        Me.Button6.Name = "Button6"
        Me.Button6.Visible = False
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabPage4.Controls.Add(Me.Button6)
        Me.Button7.Name = "Button7"
        Me.Button7.Text = "Очистить"
        Me.Button7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabPage4.Controls.Add(Me.Button7)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "Пролёты"
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.AllowUserToAddRows = False
        Me.TabPage5.Controls.Add(Me.DataGridView3)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.TabPage5.Controls.Add(Me.ToolStrip5)
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Text = "Загрузить пролёты"
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStrip5.Items.Add(Me.ToolStripButton5)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStrip5.Items.Add(Me.ToolStripSeparator4)
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Text = "От опоры:"
        Me.ToolStrip5.Items.Add(Me.ToolStripLabel2)
        Me.ToolStripComboBox6.Name = "ToolStripComboBox6"
        Me.ToolStripComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStrip5.Items.Add(Me.ToolStripComboBox6)
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Text = "До опоры:"
        Me.ToolStrip5.Items.Add(Me.ToolStripLabel3)
        Me.ToolStripComboBox7.Name = "ToolStripComboBox7"
        Me.ToolStripComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStrip5.Items.Add(Me.ToolStripComboBox7)
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Text = "Расставить равномерно"
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStrip5.Items.Add(Me.ToolStripButton6)
        Me.Column9.HeaderText = "Тип"
        Me.Column9.Name = "Column9"
        Me.DataGridViewTextBoxColumn31.HeaderText = "Фазность"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn33.HeaderText = "Handle"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn32.HeaderText = "Номер"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.Column10.HeaderText = "Линия"
        Me.Column10.Name = "Column10"
        Me.Column11.HeaderText = "Слой"
        Me.Column11.Name = "Column11"
        Me.Column1.HeaderText = "P, кВт"
        Me.Column1.Name = "Column1"
        Me.Column2.HeaderText = "Cosφ"
        Me.Column2.Name = "Column2"
        Me.Column4.HeaderText = "Длина, м"
        Me.Column4.Name = "Column4"
        Me.Column8.HeaderText = "Марка опоры"
        Me.Column8.Name = "Column8"
        Me.Column16.HeaderText = "Расстояние, м"
        Me.Column16.Name = "Column16"
        Me.Column13.HeaderText = "Марка"
        Me.Column13.Name = "Column13"
        Me.Column14.HeaderText = "Магистраль"
        Me.Column14.Name = "Column14"
        Me.Column15.HeaderText = "Выноска"
        Me.Column15.Name = "Column15"
        Me.Column17.HeaderText = "Опоры"
        Me.Column17.Name = "Column17"
        Me.Column12.HeaderText = "Примечание"
        Me.Column12.Name = "Column12"
        Me.Column3.HeaderText = "Удалить"
        Me.Column3.Name = "Column3"
        Me.DataGridView5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column9, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn32, Me.Column10, Me.Column11, Me.Column1, Me.Column2, Me.Column4, Me.Column8, Me.Column16, Me.Column13, Me.Column14, Me.Column15, Me.Column17, Me.Column12, Me.Column3})
        Me.DataGridViewTextBoxColumn112.HeaderText = "Номер"
        Me.DataGridViewTextBoxColumn112.Name = "DataGridViewTextBoxColumn112"
        Me.Column31.HeaderText = "Марка"
        Me.Column31.Name = "Column31"
        Me.DataGridViewComboBoxColumn6.HeaderText = "Вид"
        Me.DataGridViewComboBoxColumn6.Name = "DataGridViewComboBoxColumn6"
        Me.Column6.HeaderText = "Атрибуты"
        Me.Column6.Name = "Column6"
        Me.Column7.HeaderText = "Свойства"
        Me.Column7.Name = "Column7"
        Me.DataGridViewTextBoxColumn113.HeaderText = "Блок"
        Me.DataGridViewTextBoxColumn113.Name = "DataGridViewTextBoxColumn113"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Позиция"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Изготовитель"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Назначение"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.Column5.HeaderText = "Категория"
        Me.Column5.Name = "Column5"
        Me.DataGridViewTextBoxColumn114.HeaderText = "Масса"
        Me.DataGridViewTextBoxColumn114.Name = "DataGridViewTextBoxColumn114"
        Me.DataGridViewImageColumn27.HeaderText = ""
        Me.DataGridViewImageColumn27.Name = "DataGridViewImageColumn27"
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn112, Me.Column31, Me.DataGridViewComboBoxColumn6, Me.Column6, Me.Column7, Me.DataGridViewTextBoxColumn113, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.Column5, Me.DataGridViewTextBoxColumn114, Me.DataGridViewImageColumn27})
        Me.DataGridViewComboBoxColumn1.HeaderText = "Тип"
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn2.HeaderText = "Фазность"
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Handle"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Номер"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn7.HeaderText = "Линия"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Слой"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn9.HeaderText = "Марка провода"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn10.HeaderText = "Сечение"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn11.HeaderText = "Длина, м"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn12.HeaderText = "Марка опоры"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn13.HeaderText = "Расстояние, м"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewComboBoxColumn3.HeaderText = "Марка"
        Me.DataGridViewComboBoxColumn3.Name = "DataGridViewComboBoxColumn3"
        Me.DataGridViewTextBoxColumn14.HeaderText = "Магистраль"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewButtonColumn1.HeaderText = "Выноска"
        Me.DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        Me.DataGridViewImageColumn1.HeaderText = "Удалить"
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridView50.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn1, Me.DataGridViewComboBoxColumn2, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewComboBoxColumn3, Me.DataGridViewTextBoxColumn14, Me.DataGridViewButtonColumn1, Me.DataGridViewImageColumn1})
        Me.DataGridViewComboBoxColumn4.HeaderText = "Вид"
        Me.DataGridViewComboBoxColumn4.Name = "DataGridViewComboBoxColumn4"
        Me.DataGridViewComboBoxColumn5.HeaderText = "Наименование"
        Me.DataGridViewComboBoxColumn5.Name = "DataGridViewComboBoxColumn5"
        Me.DataGridViewTextBoxColumn15.HeaderText = "Запись"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn16.HeaderText = "Кол-во"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn17.HeaderText = "Ед."
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn18.HeaderText = "Масса"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn19.HeaderText = "Код"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn20.HeaderText = "Изготовитель"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn21.HeaderText = "Цена"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn22.HeaderText = "Примечание"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn23.HeaderText = "Позиция"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewComboBoxColumn7.HeaderText = "Тип"
        Me.DataGridViewComboBoxColumn7.Name = "DataGridViewComboBoxColumn7"
        Me.DataGridViewTextBoxColumn24.HeaderText = "Лист"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewButtonColumn2.HeaderText = ""
        Me.DataGridViewButtonColumn2.Name = "DataGridViewButtonColumn2"
        Me.DataGridViewImageColumn2.HeaderText = ""
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn4, Me.DataGridViewComboBoxColumn5, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewComboBoxColumn7, Me.DataGridViewTextBoxColumn24, Me.DataGridViewButtonColumn2, Me.DataGridViewImageColumn2})
        Me.DataGridViewTextBoxColumn36.HeaderText = "Опора"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn36})
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Name = "Редактор_опоры"
        Me.Text = "Редактор опоры"
        Me.ToolStripComboBox4.Items.AddRange(New Object() {"3-фазное", "1-фазное (фаза №1)", "1-фазное (фаза №2)", "1-фазное (фаза №3)"})
        Me.ToolStripComboBox4.SelectedIndex = 0
        Me.DataGridViewTextBoxColumn31.Items.AddRange(New Object() {"3-фазное", "1-фазное (фаза №1)", "1-фазное (фаза №2)", "1-фазное (фаза №3)"})
        Me.ToolStripComboBox5.Items.AddRange(New Object() {"Указать точки", "Автоматически"})
        Me.ToolStripComboBox5.SelectedIndex = 0
        Me.ToolStripComboBox3.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ToolStripComboBox2.Items.AddRange(New Object() {"Выноска вида 1", "Выноска вида 2"})
        Me.ToolStripComboBox2.SelectedIndex = 0
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
