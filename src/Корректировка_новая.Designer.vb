Partial Class Корректировка_новая
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows
    'Для ее изменения используйте конструктор форм Windows.
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Корректировка_новая))
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.ButtonH = New System.Windows.Forms.Button()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3P = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button7T = New System.Windows.Forms.Button()
        Me.ButtonHT = New System.Windows.Forms.Button()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.Button3G = New System.Windows.Forms.Button()
        Me.CheckBox2GS = New System.Windows.Forms.CheckBox()
        Me.CheckBox1GS = New System.Windows.Forms.CheckBox()
        Me.CheckBox3GS = New System.Windows.Forms.CheckBox()
        Me.Button10G = New System.Windows.Forms.Button()
        Me.Button9G = New System.Windows.Forms.Button()
        Me.Button1G = New System.Windows.Forms.Button()
        Me.ButtonHG = New System.Windows.Forms.Button()
        Me.ButtonHGV = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button3V = New System.Windows.Forms.Button()
        Me.Button7V = New System.Windows.Forms.Button()
        Me.Label7V = New System.Windows.Forms.Label()
        Me.ButtonHV = New System.Windows.Forms.Button()
        Me.Button4V = New System.Windows.Forms.Button()
        Me.ButtonHV2 = New System.Windows.Forms.Button()
        Me.Button8V = New System.Windows.Forms.Button()
        Me.Button9V = New System.Windows.Forms.Button()
        Me.PictureBox7V = New System.Windows.Forms.PictureBox()
        Me.PictureBox8V = New System.Windows.Forms.PictureBox()
        Me.TextBox4V = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.ComboBox18V = New System.Windows.Forms.ComboBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Button100 = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton27 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripButton28 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSplitButton8 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem60 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox5 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem61 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox6 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSplitButton8T = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanelV3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanelV2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanelR1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanelV1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel21 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.TextBox520 = New System.Windows.Forms.TextBox()
        Me.TextBox530 = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox55 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox14P = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox13P = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox12P = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel23 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox10P = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9P = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewButtonColumn3 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewButtonColumn4 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn7 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn42 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn6 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn7 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn8 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn51 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn8 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel32 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel33 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel31 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox14T = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel30 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox13T = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel29 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel28 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel34 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel27 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox12T = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel26 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10T = New System.Windows.Forms.Label()
        Me.TableLayoutPanel25 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox10T = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9T = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel45 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel38 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox16G = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel39 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox15G = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel40 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox14G = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel41 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox13G = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel44 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox12G = New System.Windows.Forms.TextBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel37 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox8GS = New System.Windows.Forms.TextBox()
        Me.TextBox7GS = New System.Windows.Forms.TextBox()
        Me.TextBox6GS = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.PictureBox2G = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel42 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox4GS = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel43 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox5GS = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PictureBox1G = New System.Windows.Forms.PictureBox()
        Me.PictureBox3G = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel36 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox10G = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel35 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9G = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStripV3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DataGridViewComboBoxColumn7 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel59 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41V = New System.Windows.Forms.Label()
        Me.TextBox18V = New System.Windows.Forms.TextBox()
        Me.TextBox19V = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel58 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.ComboBox17V = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel57 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ComboBox16V = New System.Windows.Forms.ComboBox()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ContextMenuStrip5 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox7 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox8 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox9 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox10 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox11 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox12 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox13 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox14 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox15 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox16 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripButton24 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton25 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel55 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox10V = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel56 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel60 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel51 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox9V = New System.Windows.Forms.ComboBox()
        Me.Label19V = New System.Windows.Forms.Label()
        Me.TableLayoutPanel50 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox5V = New System.Windows.Forms.ComboBox()
        Me.Label13V = New System.Windows.Forms.Label()
        Me.TableLayoutPanel53 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox3V = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel52 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox2V = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel49 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox4V = New System.Windows.Forms.ComboBox()
        Me.ContextMenuStrip7 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label6V = New System.Windows.Forms.Label()
        Me.TableLayoutPanel48 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox3V = New System.Windows.Forms.ComboBox()
        Me.ContextMenuStrip6 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label5V = New System.Windows.Forms.Label()
        Me.TableLayoutPanel47 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox6V = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel46 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9V = New System.Windows.Forms.Label()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.DataGridView10 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewButtonColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn53 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn54 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn9 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn10 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn11 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn12 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn13 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel61 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.DataGridView100 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCheckBoxColumn4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewImageColumn5 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewComboBoxColumn5 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn6 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel63 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2000 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel62 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1000 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel54 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1V = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.ContextMenuStrip2P = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStrip1T = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1T = New System.Windows.Forms.ToolStripTextBox()
        Me.ContextMenuStrip2T = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStrip1G = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1G = New System.Windows.Forms.ToolStripTextBox()
        Me.ContextMenuStripV1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBoxV1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ContextMenuStripV2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBoxV2 = New System.Windows.Forms.ToolStripTextBox()
        CType(Me.PictureBox7V, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8V, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelV3.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanelV2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanelR1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanelV1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel22.SuspendLayout()
        Me.TableLayoutPanel21.SuspendLayout()
        Me.TableLayoutPanel20.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.TableLayoutPanel23.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel32.SuspendLayout()
        Me.TableLayoutPanel33.SuspendLayout()
        Me.TableLayoutPanel31.SuspendLayout()
        Me.TableLayoutPanel30.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TableLayoutPanel29.SuspendLayout()
        Me.TableLayoutPanel28.SuspendLayout()
        Me.TableLayoutPanel34.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel27.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.TableLayoutPanel26.SuspendLayout()
        Me.TableLayoutPanel25.SuspendLayout()
        Me.TableLayoutPanel24.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TableLayoutPanel45.SuspendLayout()
        Me.TableLayoutPanel38.SuspendLayout()
        Me.TableLayoutPanel39.SuspendLayout()
        Me.TableLayoutPanel40.SuspendLayout()
        Me.TableLayoutPanel41.SuspendLayout()
        Me.TableLayoutPanel44.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TableLayoutPanel37.SuspendLayout()
        CType(Me.PictureBox2G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel42.SuspendLayout()
        Me.TableLayoutPanel43.SuspendLayout()
        CType(Me.PictureBox1G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel36.SuspendLayout()
        Me.TableLayoutPanel35.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        Me.TableLayoutPanel59.SuspendLayout()
        Me.TableLayoutPanel58.SuspendLayout()
        Me.TableLayoutPanel57.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.ContextMenuStrip5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel55.SuspendLayout()
        Me.TableLayoutPanel56.SuspendLayout()
        Me.TableLayoutPanel60.SuspendLayout()
        Me.TableLayoutPanel51.SuspendLayout()
        Me.TableLayoutPanel50.SuspendLayout()
        Me.TableLayoutPanel53.SuspendLayout()
        Me.TableLayoutPanel52.SuspendLayout()
        Me.TableLayoutPanel49.SuspendLayout()
        Me.ContextMenuStrip7.SuspendLayout()
        Me.TableLayoutPanel48.SuspendLayout()
        Me.ContextMenuStrip6.SuspendLayout()
        Me.TableLayoutPanel47.SuspendLayout()
        Me.TableLayoutPanel46.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TableLayoutPanel61.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.DataGridView100, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel63.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel62.SuspendLayout()
        Me.TableLayoutPanel54.SuspendLayout()
        Me.ContextMenuStrip1V.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.ContextMenuStrip1T.SuspendLayout()
        Me.ContextMenuStrip1G.SuspendLayout()
        Me.ContextMenuStripV1.SuspendLayout()
        Me.ContextMenuStripV2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.Green
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 618)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(294, 23)
        Me.ProgressBar1.TabIndex = 61
        Me.ProgressBar1.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Подсказка"
        '
        'Button10
        '
        Me.Button10.BackgroundImage = CType(resources.GetObject("Button10.BackgroundImage"), System.Drawing.Image)
        Me.Button10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button10.Location = New System.Drawing.Point(247, 1)
        Me.Button10.Margin = New System.Windows.Forms.Padding(1)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(25, 25)
        Me.Button10.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.Button10, "Определить ""проектную"" отметку земли!")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.BackgroundImage = CType(resources.GetObject("Button9.BackgroundImage"), System.Drawing.Image)
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button9.Location = New System.Drawing.Point(247, 1)
        Me.Button9.Margin = New System.Windows.Forms.Padding(1)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(25, 25)
        Me.Button9.TabIndex = 59
        Me.ToolTip1.SetToolTip(Me.Button9, "Определить отметку земли!")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button4.Location = New System.Drawing.Point(27, 1)
        Me.Button4.Margin = New System.Windows.Forms.Padding(1)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(38, 23)
        Me.Button4.TabIndex = 55
        Me.Button4.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button4, "Изменение расположения ВОЛС!")
        Me.Button4.UseVisualStyleBackColor = False
        Me.Button4.Visible = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.BackgroundImage = CType(resources.GetObject("Button5.BackgroundImage"), System.Drawing.Image)
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button5.Location = New System.Drawing.Point(26, 1)
        Me.Button5.Margin = New System.Windows.Forms.Padding(1)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(37, 23)
        Me.Button5.TabIndex = 55
        Me.Button5.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button5, "Изменение расположения ВОЛС!")
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Visible = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.BackgroundImage = CType(resources.GetObject("Button6.BackgroundImage"), System.Drawing.Image)
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button6.Location = New System.Drawing.Point(26, 1)
        Me.Button6.Margin = New System.Windows.Forms.Padding(1)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(37, 23)
        Me.Button6.TabIndex = 55
        Me.Button6.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button6, "Изменение расположения ВОЛС!")
        Me.Button6.UseVisualStyleBackColor = False
        Me.Button6.Visible = False
        '
        'Button3
        '
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button3.Location = New System.Drawing.Point(248, 1)
        Me.Button3.Margin = New System.Windows.Forms.Padding(1)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(25, 25)
        Me.Button3.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.Button3, "Список линий!")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.BackColor = System.Drawing.Color.White
        Me.Button29.BackgroundImage = CType(resources.GetObject("Button29.BackgroundImage"), System.Drawing.Image)
        Me.Button29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button29.Location = New System.Drawing.Point(250, 1)
        Me.Button29.Margin = New System.Windows.Forms.Padding(1)
        Me.Button29.MaximumSize = New System.Drawing.Size(25, 25)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(25, 25)
        Me.Button29.TabIndex = 69
        Me.Button29.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button29, "Спецификация выбранного варианта!")
        Me.Button29.UseVisualStyleBackColor = False
        '
        'ButtonH
        '
        Me.ButtonH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonH.Dock = System.Windows.Forms.DockStyle.Left
        Me.ButtonH.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ButtonH.Location = New System.Drawing.Point(246, 1)
        Me.ButtonH.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonH.Name = "ButtonH"
        Me.ButtonH.Size = New System.Drawing.Size(25, 25)
        Me.ButtonH.TabIndex = 37
        Me.ButtonH.Text = "H"
        Me.ToolTip1.SetToolTip(Me.ButtonH, "Размер шрифта!")
        Me.ButtonH.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Checked = True
        Me.CheckBox8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox8.Location = New System.Drawing.Point(5, 1)
        Me.CheckBox8.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.CheckBox8.Size = New System.Drawing.Size(20, 23)
        Me.CheckBox8.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.CheckBox8, "Добавить/удалить ВОЛС")
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Checked = True
        Me.CheckBox10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox10.Location = New System.Drawing.Point(5, 1)
        Me.CheckBox10.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.CheckBox10.Size = New System.Drawing.Size(19, 23)
        Me.CheckBox10.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.CheckBox10, "Добавить/удалить ВОЛС")
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Checked = True
        Me.CheckBox12.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox12.Location = New System.Drawing.Point(5, 1)
        Me.CheckBox12.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.CheckBox12.Size = New System.Drawing.Size(19, 25)
        Me.CheckBox12.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.CheckBox12, "Добавить/удалить КЛ!")
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Checked = True
        Me.CheckBox11.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox11.Location = New System.Drawing.Point(44, 1)
        Me.CheckBox11.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.CheckBox11.Size = New System.Drawing.Size(21, 25)
        Me.CheckBox11.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.CheckBox11, "Добавить/удалить КЛ!")
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Checked = True
        Me.CheckBox9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox9.Location = New System.Drawing.Point(5, 1)
        Me.CheckBox9.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.CheckBox9.Size = New System.Drawing.Size(19, 23)
        Me.CheckBox9.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.CheckBox9, "Добавить/удалить ВОЛС")
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Checked = True
        Me.CheckBox13.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox13.Dock = System.Windows.Forms.DockStyle.Left
        Me.CheckBox13.Location = New System.Drawing.Point(139, 136)
        Me.CheckBox13.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.CheckBox13.Size = New System.Drawing.Size(17, 25)
        Me.CheckBox13.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.CheckBox13, "Добавить/удалить КЛ!")
        Me.CheckBox13.UseVisualStyleBackColor = True
        Me.CheckBox13.Visible = False
        '
        'Button1
        '
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button1.Location = New System.Drawing.Point(152, 1)
        Me.Button1.Margin = New System.Windows.Forms.Padding(1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 25)
        Me.Button1.TabIndex = 38
        Me.Button1.Text = "П"
        Me.ToolTip1.SetToolTip(Me.Button1, "Пикетаж!")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3P
        '
        Me.Button3P.BackgroundImage = CType(resources.GetObject("Button3P.BackgroundImage"), System.Drawing.Image)
        Me.Button3P.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3P.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button3P.Location = New System.Drawing.Point(248, 1)
        Me.Button3P.Margin = New System.Windows.Forms.Padding(1)
        Me.Button3P.Name = "Button3P"
        Me.Button3P.Size = New System.Drawing.Size(25, 25)
        Me.Button3P.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.Button3P, "Список линий!")
        Me.Button3P.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button2.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button2.Location = New System.Drawing.Point(3, 56)
        Me.Button2.Margin = New System.Windows.Forms.Padding(1)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(62, 76)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "Муфта"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Button2, "Открыть парамеиры муфты")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button7T
        '
        Me.Button7T.BackgroundImage = CType(resources.GetObject("Button7T.BackgroundImage"), System.Drawing.Image)
        Me.Button7T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7T.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button7T.Location = New System.Drawing.Point(248, 1)
        Me.Button7T.Margin = New System.Windows.Forms.Padding(1)
        Me.Button7T.Name = "Button7T"
        Me.Button7T.Size = New System.Drawing.Size(25, 25)
        Me.Button7T.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.Button7T, "Список линий!")
        Me.Button7T.UseVisualStyleBackColor = True
        '
        'ButtonHT
        '
        Me.ButtonHT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonHT.Dock = System.Windows.Forms.DockStyle.Left
        Me.ButtonHT.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ButtonHT.Location = New System.Drawing.Point(247, 1)
        Me.ButtonHT.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonHT.Name = "ButtonHT"
        Me.ButtonHT.Size = New System.Drawing.Size(25, 25)
        Me.ButtonHT.TabIndex = 38
        Me.ButtonHT.Text = "H"
        Me.ToolTip1.SetToolTip(Me.ButtonHT, "Размер шрифта!")
        Me.ButtonHT.UseVisualStyleBackColor = True
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox23.Location = New System.Drawing.Point(73, 3)
        Me.CheckBox23.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.CheckBox23.Size = New System.Drawing.Size(58, 21)
        Me.CheckBox23.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.CheckBox23, "Добавить/удалить ВОЛС")
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Checked = True
        Me.CheckBox24.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox24.Enabled = False
        Me.CheckBox24.Location = New System.Drawing.Point(139, 3)
        Me.CheckBox24.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.CheckBox24.Size = New System.Drawing.Size(58, 21)
        Me.CheckBox24.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.CheckBox24, "Добавить/удалить ВОЛС")
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox22.Location = New System.Drawing.Point(205, 3)
        Me.CheckBox22.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.CheckBox22.Size = New System.Drawing.Size(60, 21)
        Me.CheckBox22.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.CheckBox22, "Добавить/удалить ВОЛС")
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'TextBox40
        '
        Me.TextBox40.Dock = System.Windows.Forms.DockStyle.Right
        Me.TextBox40.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox40.Location = New System.Drawing.Point(44, 0)
        Me.TextBox40.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(52, 25)
        Me.TextBox40.TabIndex = DISTANCE
        Me.TextBox40.Text = "225"
        Me.TextBox40.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox40, "Размер отступа, мм")
        '
        'TextBox48
        '
        Me.TextBox48.BackColor = System.Drawing.Color.White
        Me.TextBox48.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox48.ForeColor = System.Drawing.Color.Black
        Me.TextBox48.Location = New System.Drawing.Point(1, 33)
        Me.TextBox48.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(60, 25)
        Me.TextBox48.TabIndex = 18
        Me.TextBox48.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox48, "Диаметр футляра, мм")
        Me.TextBox48.Visible = False
        '
        'Button3G
        '
        Me.Button3G.BackgroundImage = CType(resources.GetObject("Button3G.BackgroundImage"), System.Drawing.Image)
        Me.Button3G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3G.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button3G.Location = New System.Drawing.Point(248, 1)
        Me.Button3G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button3G.Name = "Button3G"
        Me.Button3G.Size = New System.Drawing.Size(25, 25)
        Me.Button3G.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.Button3G, "Список линий!")
        Me.Button3G.UseVisualStyleBackColor = True
        '
        'CheckBox2GS
        '
        Me.CheckBox2GS.AutoSize = True
        Me.CheckBox2GS.Checked = True
        Me.CheckBox2GS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2GS.Dock = System.Windows.Forms.DockStyle.Left
        Me.CheckBox2GS.Location = New System.Drawing.Point(139, 89)
        Me.CheckBox2GS.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.CheckBox2GS.Name = "CheckBox2GS"
        Me.CheckBox2GS.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.CheckBox2GS.Size = New System.Drawing.Size(17, 27)
        Me.CheckBox2GS.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.CheckBox2GS, "Добавить/удалить прокол!")
        Me.CheckBox2GS.UseVisualStyleBackColor = True
        Me.CheckBox2GS.Visible = False
        '
        'CheckBox1GS
        '
        Me.CheckBox1GS.AutoSize = True
        Me.CheckBox1GS.Checked = True
        Me.CheckBox1GS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1GS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox1GS.Location = New System.Drawing.Point(5, 1)
        Me.CheckBox1GS.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.CheckBox1GS.Name = "CheckBox1GS"
        Me.CheckBox1GS.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.CheckBox1GS.Size = New System.Drawing.Size(19, 27)
        Me.CheckBox1GS.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.CheckBox1GS, "Добавить/удалить прокол!")
        Me.CheckBox1GS.UseVisualStyleBackColor = True
        '
        'CheckBox3GS
        '
        Me.CheckBox3GS.AutoSize = True
        Me.CheckBox3GS.Checked = True
        Me.CheckBox3GS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3GS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox3GS.Location = New System.Drawing.Point(44, 1)
        Me.CheckBox3GS.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.CheckBox3GS.Name = "CheckBox3GS"
        Me.CheckBox3GS.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.CheckBox3GS.Size = New System.Drawing.Size(21, 27)
        Me.CheckBox3GS.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.CheckBox3GS, "Добавить/удалить прокол!")
        Me.CheckBox3GS.UseVisualStyleBackColor = True
        '
        'Button10G
        '
        Me.Button10G.BackgroundImage = CType(resources.GetObject("Button10G.BackgroundImage"), System.Drawing.Image)
        Me.Button10G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10G.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button10G.Location = New System.Drawing.Point(247, 1)
        Me.Button10G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button10G.Name = "Button10G"
        Me.Button10G.Size = New System.Drawing.Size(25, 25)
        Me.Button10G.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.Button10G, "Определить ""проектную"" отметку земли!")
        Me.Button10G.UseVisualStyleBackColor = True
        '
        'Button9G
        '
        Me.Button9G.BackgroundImage = CType(resources.GetObject("Button9G.BackgroundImage"), System.Drawing.Image)
        Me.Button9G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button9G.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button9G.Location = New System.Drawing.Point(247, 1)
        Me.Button9G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button9G.Name = "Button9G"
        Me.Button9G.Size = New System.Drawing.Size(25, 25)
        Me.Button9G.TabIndex = 59
        Me.ToolTip1.SetToolTip(Me.Button9G, "Определить отметку земли!")
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()
    End Sub
End Class
