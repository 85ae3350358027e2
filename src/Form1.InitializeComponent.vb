' The main window's designer part: creates, names, parents and places every control that the
' Form1 pieces declare, in the plainest layout that shows them all.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ПрефОоры = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.НомОпоры = New System.Windows.Forms.TextBox()
        Me.МаркаОпоры = New System.Windows.Forms.ComboBox()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Провода_ZalnonixBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Провода_ZalnonixTableAdapter = New TELREVAN.Database1DataSet1TableAdapters.Провода_ZalnonixTableAdapter()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.Стойка_ж_бTableAdapter1 = New TELREVAN.Database1DataSet1TableAdapters.Стойка_ж_бTableAdapter()
        Me.ПроектTableAdapter1 = New TELREVAN.Database1DataSet1TableAdapters.ПроектTableAdapter()
        Me.КаталогTableAdapter1 = New TELREVAN.Database1DataSet1TableAdapters.КаталогTableAdapter()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ToolStripButton19 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSplitButton2 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton20 = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.ToolStripSplitButton3 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridView10 = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton23 = New System.Windows.Forms.ToolStripButton()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ToolStripButton24 = New System.Windows.Forms.ToolStripButton()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ToolStripButton25 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripTextBox3 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripTextBox4 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSplitButton5 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip5 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem36 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem38 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem39 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem43 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem44 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.DataGridViewComboBoxColumn4 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewImageColumn5 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToolStripMenuItem45 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSplitButton6 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem46 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem47 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem48 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem49 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewButtonColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn7 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn8 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn9 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn10 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStripButton26 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton27 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.DataGridView22 = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip22 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip100 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip101 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSplitButton4 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem51 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem52 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem53 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem54 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem55 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Каталог_для_КЛTableAdapter1 = New TELREVAN.Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter()
        Me.ТраншеяTableAdapter1 = New TELREVAN.Database1DataSet1TableAdapters.ТраншеяTableAdapter()
        Me.КабельTableAdapter1 = New TELREVAN.Database1DataSet1TableAdapters.КабельTableAdapter()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.ToolStripMenuItem56 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.ComboBox16 = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ComboBox17 = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn5 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn6 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewImageColumn6 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip6 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem57 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem58 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn7 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.ToolStripMenuItem59 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.ComboBox18 = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ToolStripMenuItem60 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox5 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem61 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox6 = New System.Windows.Forms.ToolStripTextBox()
        Me.Column9 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ToolStripMenuItem62 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem63 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem64 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem65 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox7 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem66 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox8 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem67 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox9 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem68 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox10 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem69 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox11 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem70 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox12 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem71 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox13 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem72 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox14 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem73 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox15 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem74 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox16 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripMenuItem75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem77 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem76 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem78 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel21 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel25 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel23 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ToolStripMenuItem79 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem80 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel26 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.ComboBox22 = New System.Windows.Forms.ComboBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.ToolStripMenuItem81 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridView201 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn13 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStripButton270 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton280 = New System.Windows.Forms.ToolStripButton()
        Me.ОпораTableAdapter1 = New TELREVAN.Database1DataSet1TableAdapters.ОпораTableAdapter()
        Me.Database1DataSet1 = New TELREVAN.Database1DataSet1()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel28 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel33 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.ComboBox20 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel32 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel31 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.ComboBox21 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel30 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.ToolStripMenuItem82 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem83 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem84 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenuItem85 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem86 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SuspendLayout()
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "Редактор"
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Рисование"
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Корректировка"
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.ComboBox1.Name = "ComboBox1"
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Имя линии:"
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Префикс:"
        Me.ПрефОоры.Name = "ПрефОоры"
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Номер:"
        Me.TextBox1.Name = "TextBox1"
        Me.НомОпоры.Name = "НомОпоры"
        Me.МаркаОпоры.Name = "МаркаОпоры"
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Text = "Нарисовать ВЛ"
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Text = "Продолжить ВЛ"
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Добавить цепь"
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "Удалить цепь"
        Me.TextBox5.Name = "TextBox5"
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Подкос, мм"
        Me.TextBox4.Name = "TextBox4"
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Консоль, мм"
        Me.TextBox3.Name = "TextBox3"
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Отметка земли, м:"
        Me.TextBox2.Name = "TextBox2"
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Номер опоры:"
        Me.ComboBox4.Name = "ComboBox4"
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Марка опоры:"
        Me.ComboBox3.Name = "ComboBox3"
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Типовой проект:"
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridViewComboBoxColumn5.HeaderText = "Провод/Кабель"
        Me.DataGridViewComboBoxColumn6.HeaderText = "Кол-во"
        Me.DataGridViewImageColumn6.HeaderText = ""
        Me.DataGridViewTextBoxColumn5.HeaderText = ""
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn5, Me.DataGridViewComboBoxColumn6, Me.DataGridViewImageColumn6, Me.DataGridViewTextBoxColumn5})
        Me.DataGridView1.AllowUserToAddRows = False
        Me.Label13.Name = "Label13"
        Me.Label13.Text = ""
        Me.TextBox6.Name = "TextBox6"
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Слой:"
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Трасса"
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Items.AddRange(New Object() {"Вариант 1", "Вариант 2"})
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Text = "Выделить"
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Text = "Вся линия"
        Me.ComboBox6.Name = "ComboBox6"
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Имя линии (выбор одной линии):"
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Text = "Обновить файл"
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Text = "Параметры трассы"
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Text = "Расчёты"
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Text = "Перенос подписей"
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Text = "Оформить трассу"
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Text = "Выбрать на трассе"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Text = "Участок между опорами"
        Me.Label15.Name = "Label15"
        Me.Label15.Text = ""
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox8.Name = "TextBox8"
        Me.Label16.Name = "Label16"
        Me.Label16.Text = ""
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Text = "Параметры трассы"
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Text = "Углы поворота"
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Text = "Подписи пролётов"
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Text = "Видимость подписей"
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Text = "База данных"
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button4.Name = "Button4"
        Me.Button4.Text = "Применить"
        Me.Button4.Visible = False
        Me.Label19.Name = "Label19"
        Me.Label19.Text = ""
        Me.ComboBox9.Name = "ComboBox9"
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Text = "Настройки"
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TextBox10.Name = "TextBox10"
        Me.Button6.Name = "Button6"
        Me.Button6.Text = "Сброс"
        Me.Button6.Visible = False
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Text = "Справка"
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Text = "ВЛ по полилинии"
        Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = "Подписи"
        Me.TextBox9.Name = "TextBox9"
        Me.Label22.Name = "Label22"
        Me.Label22.Text = ""
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Text = "Вид"
        Me.ToolStripSplitButton1.Visible = False
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Text = "Пункт 3"
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Text = "Пункт 4"
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Text = "Пункт 5"
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStripButton17.Text = "Шрифт"
        Me.ToolStripButton17.Visible = False
        Me.ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.Label23.Name = "Label23"
        Me.Label23.Text = ""
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Visible = False
        Me.ToolStripButton18.Name = "ToolStripButton18"
        Me.ToolStripButton18.Text = "Сохранить"
        Me.ToolStripButton18.Visible = False
        Me.ToolStripButton18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton19.Name = "ToolStripButton19"
        Me.ToolStripButton19.Text = "Цвет"
        Me.ToolStripButton19.Visible = False
        Me.ToolStripButton19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Text = "Пункт 6"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Visible = False
        Me.ToolStripSplitButton2.Name = "ToolStripSplitButton2"
        Me.ToolStripSplitButton2.Text = "Файлы"
        Me.ToolStripSplitButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Text = "Пункт 7"
        Me.ToolStripMenuItem7.Visible = False
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Text = "Паспорт проекта"
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Text = "Пункт 9"
        Me.ToolStripMenuItem9.Visible = False
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStripButton20.Text = "Экспресс-панель"
        Me.ToolStripButton20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Text = "Пункт 10"
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridViewComboBoxColumn2.HeaderText = "Провод/Кабель"
        Me.Column2.HeaderText = "Кол-во"
        ' Hidden: the project's circuits are rows of the grid (ToolStripMenuItem1); the count applies to a line of bare wires.
        Me.Column2.Visible = False
        Me.DataGridViewImageColumn2.HeaderText = ""
        Me.DataGridViewTextBoxColumn2.HeaderText = "3"
        Me.Column4.HeaderText = "4"
        Me.Column5.HeaderText = "5"
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn2, Me.Column2, Me.DataGridViewImageColumn2, Me.DataGridViewTextBoxColumn2, Me.Column4, Me.Column5})
        Me.DataGridView2.AllowUserToAddRows = False
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Text = "Пункт 11"
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(160, 23)
        Me.ToolStripSplitButton3.Name = "ToolStripSplitButton3"
        Me.ToolStripSplitButton3.Text = "Ведомости"
        Me.ToolStripSplitButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Text = "Полоса отвода"
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Text = "Полилиния по оси трассы"
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Text = "Ведомость координат по полилинии (Word)"
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Text = "Подбор аналогов"
        Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button9.Name = "Button9"
        Me.Button9.Text = "L"
        Me.Button8.Name = "Button8"
        Me.Button8.Text = "Провод"
        Me.Label18.Name = "Label18"
        Me.Label18.Text = ""
        Me.Button7.Name = "Button7"
        Me.Button7.Text = "Опора"
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Text = "Длина"
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Text = "Провод"
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Text = "Номер и марка"
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Text = "Ведомость опор (Word)"
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Text = "Ведомость опор (DWG)"
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Text = "Развернуть трассу"
        Me.DataGridView10.Name = "DataGridView10"
        Me.DataGridViewTextBoxColumn3.HeaderText = "0"
        Me.DataGridViewTextBoxColumn7.HeaderText = "1"
        Me.DataGridViewTextBoxColumn8.HeaderText = "2"
        Me.DataGridViewTextBoxColumn9.HeaderText = "3"
        Me.DataGridViewTextBoxColumn10.HeaderText = "4"
        Me.DataGridViewTextBoxColumn11.HeaderText = "5"
        Me.DataGridViewTextBoxColumn12.HeaderText = "6"
        Me.DataGridViewTextBoxColumn13.HeaderText = "7"
        Me.DataGridViewTextBoxColumn14.HeaderText = "8"
        Me.DataGridViewTextBoxColumn15.HeaderText = "9"
        Me.DataGridViewTextBoxColumn16.HeaderText = "10"
        Me.DataGridViewTextBoxColumn17.HeaderText = "11"
        Me.DataGridViewTextBoxColumn18.HeaderText = "12"
        Me.DataGridViewTextBoxColumn19.HeaderText = "13"
        Me.DataGridViewTextBoxColumn20.HeaderText = "14"
        Me.DataGridViewButtonColumn1.HeaderText = "15"
        Me.DataGridViewTextBoxColumn21.HeaderText = "16"
        Me.DataGridViewTextBoxColumn22.HeaderText = "17"
        Me.DataGridViewTextBoxColumn23.HeaderText = "18"
        Me.DataGridViewTextBoxColumn24.HeaderText = "19"
        Me.DataGridViewTextBoxColumn25.HeaderText = "20"
        Me.DataGridViewTextBoxColumn26.HeaderText = "21"
        Me.DataGridViewTextBoxColumn27.HeaderText = "22"
        Me.DataGridViewTextBoxColumn28.HeaderText = "23"
        Me.DataGridViewTextBoxColumn29.HeaderText = "24"
        Me.DataGridViewTextBoxColumn30.HeaderText = "25"
        Me.Column33.HeaderText = "26"
        Me.Column34.HeaderText = "27"
        Me.Column1.HeaderText = "28"
        Me.DataGridView10.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewButtonColumn1, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.Column33, Me.Column34, Me.Column1})
        For extra As Integer = 29 To 40
            Me.DataGridView10.Columns.Add("Column10_" & extra, CStr(extra))
        Next
        Me.DataGridView10.AllowUserToAddRows = False
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox1.Name = "PictureBox1"
        Me.Label27.Name = "Label27"
        Me.Label27.Text = ""
        Me.Label26.Name = "Label26"
        Me.Label26.Text = ""
        Me.Panel1.Name = "Panel1"
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStripButton23.Name = "ToolStripButton23"
        Me.ToolStripButton23.Text = "Абоненты опоры"
        Me.ToolStripButton23.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Label30.Name = "Label30"
        Me.Label30.Text = ""
        Me.ToolStripButton24.Name = "ToolStripButton24"
        Me.ToolStripButton24.Text = "Спецификация"
        Me.ToolStripButton24.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TabControl2.Name = "TabControl2"
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Опора"
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "Провод"
        Me.TextBox14.Name = "TextBox14"
        Me.Label31.Name = "Label31"
        Me.Label31.Text = ""
        Me.TextBox13.Name = "TextBox13"
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Траверса, мм"
        Me.PictureBox4.Name = "PictureBox4"
        Me.TextBox15.Name = "TextBox15"
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Размер, м"
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Items.AddRange(New Object() {"Квадратная", "Круглая"})
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Вид опоры:"
        Me.ToolStripButton25.Name = "ToolStripButton25"
        Me.ToolStripButton25.Text = "Пересечение"
        Me.ToolStripButton25.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Text = "Ведомость пересечений (Word)"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Text = "Обновить подписи пролётов"
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.Button5.Name = "Button5"
        Me.Button5.Text = "Применить"
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripTextBox3.Name = "ToolStripTextBox3"
        Me.ToolStripTextBox3.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripTextBox4.Name = "ToolStripTextBox4"
        Me.ToolStripTextBox4.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripSplitButton5.Name = "ToolStripSplitButton5"
        Me.ToolStripSplitButton5.Text = "Выбор"
        Me.ToolStripSplitButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Text = "Выбрать линию"
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Text = "Выбрать опоры одной марки"
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Text = "Выбрать опоры одной марки провода"
        Me.ContextMenuStrip5.Name = "ContextMenuStrip5"
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Text = "НИЛЕД"
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Text = "ВЛ 0,4кВ"
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Text = "ВЛН 0,4кВ"
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Text = "ВЛ 6-20кВ"
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Text = "ВЛ 35кВ"
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Text = "ВЛ 110кВ"
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Text = "ВЛ 220кВ"
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Text = "Совместная"
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Text = "Освещение"
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Text = "TELREVAN-2"
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Text = "TELREVAN-3"
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Text = "TELREVAN-4"
        Me.ToolStripMenuItem42.Name = "ToolStripMenuItem42"
        Me.ToolStripMenuItem42.Text = "АС"
        Me.ToolStripMenuItem43.Name = "ToolStripMenuItem43"
        Me.ToolStripMenuItem43.Text = "Ведомость координат с пикетом (Word)"
        Me.ToolStripMenuItem44.Name = "ToolStripMenuItem44"
        Me.ToolStripMenuItem44.Text = "Ведомость координат с пикетом (DWG)"
        Me.TabControl4.Name = "TabControl4"
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Text = "Линии"
        Me.PictureBox5.Name = "PictureBox5"
        Me.DataGridViewComboBoxColumn4.Name = "DataGridViewComboBoxColumn4"
        Me.DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.Column6.Name = "Column6"
        Me.Column7.Name = "Column7"
        Me.ToolStripMenuItem45.Name = "ToolStripMenuItem45"
        Me.ToolStripMenuItem45.Text = "Ведомость опор №2 (DWG)"
        Me.ToolStripSplitButton6.Name = "ToolStripSplitButton6"
        Me.ToolStripSplitButton6.Text = "Инструменты"
        Me.ToolStripSplitButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem46.Name = "ToolStripMenuItem46"
        Me.ToolStripMenuItem46.Text = "Пункт 46"
        Me.ToolStripMenuItem46.Visible = False
        Me.ToolStripMenuItem47.Name = "ToolStripMenuItem47"
        Me.ToolStripMenuItem47.Text = "Пункт 47"
        Me.ToolStripMenuItem47.Visible = False
        Me.ToolStripMenuItem48.Name = "ToolStripMenuItem48"
        Me.ToolStripMenuItem48.Text = "Быстрая правка"
        Me.ToolStripMenuItem49.Name = "ToolStripMenuItem49"
        Me.ToolStripMenuItem49.Text = "Казахстан"
        Me.ToolStripMenuItem50.Name = "ToolStripMenuItem50"
        Me.ToolStripMenuItem50.Text = "Монголия"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewComboBoxColumn3.Name = "DataGridViewComboBoxColumn3"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        Me.DataGridViewCheckBoxColumn5.Name = "DataGridViewCheckBoxColumn5"
        Me.DataGridViewCheckBoxColumn6.Name = "DataGridViewCheckBoxColumn6"
        Me.DataGridViewCheckBoxColumn7.Name = "DataGridViewCheckBoxColumn7"
        Me.DataGridViewCheckBoxColumn8.Name = "DataGridViewCheckBoxColumn8"
        Me.DataGridViewCheckBoxColumn9.Name = "DataGridViewCheckBoxColumn9"
        Me.DataGridViewCheckBoxColumn10.Name = "DataGridViewCheckBoxColumn10"
        Me.Column33.Name = "Column33"
        Me.Column34.Name = "Column34"
        Me.Column1.Name = "Column1"
        Me.ToolStripButton26.Name = "ToolStripButton26"
        Me.ToolStripButton26.Text = "Новый файл ВЛ"
        Me.ToolStripButton26.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton27.Name = "ToolStripButton27"
        Me.ToolStripButton27.Text = "Каталог"
        Me.ToolStripButton27.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Text = "Пикеты"
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Items.AddRange(New Object() {"Не выбран цвет", "Для выбранной опоры", "Для линии", "Основные от существующей"})
        Me.TabControl3.Name = "TabControl3"
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Text = "Провод/Кабель"
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Text = "Добавить"
        Me.DataGridView22.Name = "DataGridView22"
        Me.DataGridViewComboBoxColumn4.HeaderText = "Линия"
        Me.DataGridViewImageColumn5.HeaderText = "1"
        Me.DataGridViewTextBoxColumn4.HeaderText = "2"
        Me.Column6.HeaderText = "3"
        Me.Column7.HeaderText = "4"
        Me.DataGridView22.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn4, Me.DataGridViewImageColumn5, Me.DataGridViewTextBoxColumn4, Me.Column6, Me.Column7})
        Me.DataGridView22.AllowUserToAddRows = False
        Me.ContextMenuStrip22.Name = "ContextMenuStrip22"
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Text = "Добавить линию"
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Text = "Удалить линию"
        Me.ContextMenuStrip100.Name = "ContextMenuStrip100"
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "Линии"
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "Сохранить"
        Me.ContextMenuStrip101.Name = "ContextMenuStrip101"
        Me.Button3.Name = "Button3"
        Me.Button3.Text = "Обновить"
        Me.Button3.Visible = False
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Text = "Ведомость координат (Word)"
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Text = "Ведомость координат (DWG)"
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Text = "Ведомость оборудования"
        Me.ToolStripSplitButton4.Name = "ToolStripSplitButton4"
        Me.ToolStripSplitButton4.Text = "Пролёты"
        Me.ToolStripSplitButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Text = "Сбросить размер подписей"
        Me.ToolStripMenuItem51.Name = "ToolStripMenuItem51"
        Me.ToolStripMenuItem51.Text = "Кабельная линия"
        Me.ToolStripMenuItem52.Name = "ToolStripMenuItem52"
        Me.ToolStripMenuItem52.Text = "Беларусь"
        Me.ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        Me.ToolStripMenuItem53.Text = "Украина"
        Me.ToolStripMenuItem54.Name = "ToolStripMenuItem54"
        Me.ToolStripMenuItem54.Text = "Оформление и печать проекта"
        Me.ToolStripMenuItem55.Name = "ToolStripMenuItem55"
        Me.ToolStripMenuItem55.Text = "Охранная зона"
        Me.TextBox17.Name = "TextBox17"
        Me.Label37.Name = "Label37"
        Me.Label37.Text = "Размер, м"
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Items.AddRange(New Object() {"Квадратная", "Круглая"})
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Вид подкоса:"
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Text = "Стойка"
        Me.ToolStripMenuItem56.Name = "ToolStripMenuItem56"
        Me.ToolStripMenuItem56.Text = "Механический расчёт"
        Me.Button12.Name = "Button12"
        Me.Button12.Text = "Применить"
        Me.ComboBox16.Name = "ComboBox16"
        Me.Label38.Name = "Label38"
        Me.Label38.Text = "Провод №:"
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox17.Items.AddRange(New Object() {"1-фазное (фаза №1)", "1-фазное (фаза №2)", "1-фазное (фаза №3)", "3-фазное"})
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "Фазность:"
        Me.TextBox19.Name = "TextBox19"
        Me.Label41.Name = "Label41"
        Me.Label41.Text = "Cosφ"
        Me.TextBox18.Name = "TextBox18"
        Me.Label40.Name = "Label40"
        Me.Label40.Text = "Мощность, кВт"
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox7.Name = "PictureBox7"
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Text = "Подкос"
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Text = "Траверса"
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridViewComboBoxColumn1.HeaderText = "Стойка"
        Me.Column3.HeaderText = "1"
        Me.DataGridViewImageColumn1.HeaderText = "2"
        Me.DataGridViewTextBoxColumn1.HeaderText = "3"
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn1, Me.Column3, Me.DataGridViewImageColumn1, Me.DataGridViewTextBoxColumn1})
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.Column3.Name = "Column3"
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewComboBoxColumn5.Name = "DataGridViewComboBoxColumn5"
        Me.DataGridViewComboBoxColumn6.Name = "DataGridViewComboBoxColumn6"
        Me.DataGridViewImageColumn6.Name = "DataGridViewImageColumn6"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.ContextMenuStrip6.Name = "ContextMenuStrip6"
        Me.ToolStripMenuItem57.Name = "ToolStripMenuItem57"
        Me.ToolStripMenuItem57.Text = "Пункт 57"
        Me.ToolStripMenuItem58.Name = "ToolStripMenuItem58"
        Me.ToolStripMenuItem58.Text = "Пункт 58"
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Абонент"
        Me.DataGridViewComboBoxColumn7.HeaderText = "Фаза"
        Me.DataGridViewComboBoxColumn7.Items.AddRange(New Object() {"1-ф. (ф. №1)", "1-ф. (ф. №2)", "1-ф. (ф. №3)", "3-ф."})
        Me.DataGridViewComboBoxColumn8.HeaderText = "Длина, м"
        Me.Column8.HeaderText = "Кабель, м"
        Me.DataGridViewImageColumn7.HeaderText = ""
        Me.DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.DataGridViewComboBoxColumn7, Me.DataGridViewComboBoxColumn8, Me.Column8, Me.DataGridViewImageColumn7})
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewComboBoxColumn7.Name = "DataGridViewComboBoxColumn7"
        Me.DataGridViewComboBoxColumn8.Name = "DataGridViewComboBoxColumn8"
        Me.Column8.Name = "Column8"
        Me.DataGridViewImageColumn7.Name = "DataGridViewImageColumn7"
        Me.Button13.Name = "Button13"
        Me.Button13.Text = "Выделить и показать"
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Text = "Абоненты"
        Me.DataGridView5.Name = "DataGridView5"
        Me.Column9.HeaderText = "Провод №"
        Me.DataGridViewTextBoxColumn31.HeaderText = "1"
        Me.DataGridViewTextBoxColumn33.HeaderText = "2"
        Me.DataGridViewTextBoxColumn32.HeaderText = "3"
        Me.Column10.HeaderText = "4"
        Me.Column11.HeaderText = "5"
        Me.DataGridView5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column9, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn32, Me.Column10, Me.Column11})
        Me.DataGridView5.AllowUserToAddRows = False
        Me.Button14.Name = "Button14"
        Me.Button14.Text = "Нумеровать"
        Me.ToolStripMenuItem59.Name = "ToolStripMenuItem59"
        Me.ToolStripMenuItem59.Text = "Все опоры"
        Me.ToolStripMenuItem59.CheckOnClick = True
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Text = "Трос"
        Me.ComboBox19.Name = "ComboBox19"
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "Марка троса"
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Text = "Фазы"
        Me.ComboBox18.Name = "ComboBox18"
        Me.Label42.Name = "Label42"
        Me.Label42.Text = "Серия:"
        Me.ToolStripMenuItem60.Name = "ToolStripMenuItem60"
        Me.ToolStripMenuItem60.Text = "С опоры №"
        Me.ToolStripTextBox5.Name = "ToolStripTextBox5"
        Me.ToolStripTextBox5.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripMenuItem61.Name = "ToolStripMenuItem61"
        Me.ToolStripMenuItem61.Text = "По опору №"
        Me.ToolStripTextBox6.Name = "ToolStripTextBox6"
        Me.ToolStripTextBox6.Size = New System.Drawing.Size(120, 23)
        Me.Column9.Name = "Column9"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.Column10.Name = "Column10"
        Me.Column11.Name = "Column11"
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Text = "Ответвление"
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Text = "Опоры"
        Me.ToolStripMenuItem62.Name = "ToolStripMenuItem62"
        Me.ToolStripMenuItem62.Text = "Чужая трасса"
        Me.ToolStripMenuItem63.Name = "ToolStripMenuItem63"
        Me.ToolStripMenuItem63.Text = "Удалить у.о. опоры"
        Me.ToolStripMenuItem64.Name = "ToolStripMenuItem64"
        Me.ToolStripMenuItem64.Text = "Пункт 64"
        Me.ToolStripMenuItem64.Visible = False
        Me.ToolStripMenuItem65.Name = "ToolStripMenuItem65"
        Me.ToolStripMenuItem65.Text = "Пункт 65"
        Me.ToolStripMenuItem65.Visible = False
        Me.ToolStripTextBox7.Name = "ToolStripTextBox7"
        Me.ToolStripTextBox7.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripMenuItem66.Name = "ToolStripMenuItem66"
        Me.ToolStripMenuItem66.Text = "Пункт 66"
        Me.ToolStripMenuItem66.Visible = False
        Me.ToolStripTextBox8.Name = "ToolStripTextBox8"
        Me.ToolStripTextBox8.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripMenuItem67.Name = "ToolStripMenuItem67"
        Me.ToolStripMenuItem67.Text = "Пункт 67"
        Me.ToolStripMenuItem67.Visible = False
        Me.ToolStripTextBox9.Name = "ToolStripTextBox9"
        Me.ToolStripTextBox9.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripMenuItem68.Name = "ToolStripMenuItem68"
        Me.ToolStripMenuItem68.Text = "Пункт 68"
        Me.ToolStripMenuItem68.Visible = False
        Me.ToolStripTextBox10.Name = "ToolStripTextBox10"
        Me.ToolStripTextBox10.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripMenuItem69.Name = "ToolStripMenuItem69"
        Me.ToolStripMenuItem69.Text = "Пункт 69"
        Me.ToolStripMenuItem69.Visible = False
        Me.ToolStripTextBox11.Name = "ToolStripTextBox11"
        Me.ToolStripTextBox11.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripMenuItem70.Name = "ToolStripMenuItem70"
        Me.ToolStripMenuItem70.Text = "Пункт 70"
        Me.ToolStripMenuItem70.Visible = False
        Me.ToolStripTextBox12.Name = "ToolStripTextBox12"
        Me.ToolStripTextBox12.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripMenuItem71.Name = "ToolStripMenuItem71"
        Me.ToolStripMenuItem71.Text = "Пункт 71"
        Me.ToolStripMenuItem71.Visible = False
        Me.ToolStripTextBox13.Name = "ToolStripTextBox13"
        Me.ToolStripTextBox13.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripMenuItem72.Name = "ToolStripMenuItem72"
        Me.ToolStripMenuItem72.Text = "Пункт 72"
        Me.ToolStripMenuItem72.Visible = False
        Me.ToolStripTextBox14.Name = "ToolStripTextBox14"
        Me.ToolStripTextBox14.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripMenuItem73.Name = "ToolStripMenuItem73"
        Me.ToolStripMenuItem73.Text = "Пункт 73"
        Me.ToolStripMenuItem73.Visible = False
        Me.ToolStripTextBox15.Name = "ToolStripTextBox15"
        Me.ToolStripTextBox15.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripMenuItem74.Name = "ToolStripMenuItem74"
        Me.ToolStripMenuItem74.Text = "Пункт 74"
        Me.ToolStripMenuItem74.Visible = False
        Me.ToolStripTextBox16.Name = "ToolStripTextBox16"
        Me.ToolStripTextBox16.Size = New System.Drawing.Size(120, 23)
        Me.ToolStripMenuItem75.Name = "ToolStripMenuItem75"
        Me.ToolStripMenuItem75.Text = "Электрический расчёт"
        Me.ToolStripMenuItem77.Name = "ToolStripMenuItem77"
        Me.ToolStripMenuItem77.Text = "Пункт 77"
        Me.ToolStripMenuItem77.Visible = False
        Me.ToolStripMenuItem76.Name = "ToolStripMenuItem76"
        Me.ToolStripMenuItem76.Text = "Исполнительная документация"
        Me.ToolStripMenuItem78.Name = "ToolStripMenuItem78"
        Me.ToolStripMenuItem78.Text = "Линии на передний план"
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
        Me.TableLayoutPanel22.Name = "TableLayoutPanel22"
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        Me.Column2.Name = "Column2"
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.Column4.Name = "Column4"
        Me.Column5.Name = "Column5"
        Me.ToolStripMenuItem79.Name = "ToolStripMenuItem79"
        Me.ToolStripMenuItem79.Text = "Координаты X, Y на трассе"
        Me.ToolStripMenuItem80.Name = "ToolStripMenuItem80"
        Me.ToolStripMenuItem80.Text = "Выноска трассы"
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.Label44.Name = "Label44"
        Me.Label44.Text = "Смещение подписи:"
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox22.Items.AddRange(New Object() {"Нет", "Вверх", "Вверх-влево", "Влево", "Вниз-влево", "Вниз", "Вниз-вправо", "Вправо", "Вверх-вправо"})
        Me.TextBox20.Name = "TextBox20"
        Me.ToolStripMenuItem81.Name = "ToolStripMenuItem81"
        Me.ToolStripMenuItem81.Text = "Ведомость освещения"
        Me.DataGridView201.Name = "DataGridView201"
        Me.DataGridViewCheckBoxColumn1.HeaderText = ""
        Me.DataGridViewTextBoxColumn34.HeaderText = "1"
        Me.DataGridViewTextBoxColumn35.HeaderText = "2"
        Me.DataGridViewImageColumn13.HeaderText = "3"
        Me.DataGridViewTextBoxColumn36.HeaderText = "4"
        Me.DataGridView201.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn35, Me.DataGridViewImageColumn13, Me.DataGridViewTextBoxColumn36})
        Me.DataGridView201.AllowUserToAddRows = False
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewImageColumn13.Name = "DataGridViewImageColumn13"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.ToolStripButton270.Name = "ToolStripButton270"
        Me.ToolStripButton270.Text = "Вверх"
        Me.ToolStripButton270.Visible = False
        Me.ToolStripButton270.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton280.Name = "ToolStripButton280"
        Me.ToolStripButton280.Text = "Вниз"
        Me.ToolStripButton280.Visible = False
        Me.ToolStripButton280.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Text = "Параметры"
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Text = "Цвет по слою"
        Me.TableLayoutPanel33.Name = "TableLayoutPanel33"
        Me.Label35.Name = "Label35"
        Me.Label35.Text = "Коэффициент:"
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Text = "1"
        Me.Button11.Name = "Button11"
        Me.Button11.Text = "Цвет"
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "Статус опоры:"
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox20.Items.AddRange(New Object() {"Проектируемая опора", "Существующая опора", "Демонтируемая опора", "Замена опоры"})
        Me.TableLayoutPanel32.Name = "TableLayoutPanel32"
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Масштаб:"
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Items.AddRange(New Object() {"1:10000", "1:5000", "1:2000", "1:1000", "1:500", "1:200"})
        Me.ComboBox14.Text = "1:1000"
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Text = "Условное обозначение"
        Me.TableLayoutPanel31.Name = "TableLayoutPanel31"
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "Угол установки:"
        Me.Button15.Name = "Button15"
        Me.Button15.Text = "Применить"
        Me.Button15.Visible = False
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.Items.AddRange(New Object() {"По умолчанию", "Влево", "Вправо", "По оси дороги"})
        Me.TableLayoutPanel30.Name = "TableLayoutPanel30"
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Items.AddRange(New Object() {"Влево", "Вправо", "По оси"})
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Положение траверсы:"
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Длина, м"
        Me.TextBox11.Name = "TextBox11"
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Пролёт, м"
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Text = "Нумерация"
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Text = "Динамика"
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Подписи:"
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.Button10.Name = "Button10"
        Me.Button10.Text = "L="
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Items.AddRange(New Object() {"Без ограничения", "Ограничение", "Равномерно", "Ограничение (строго)"})
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Длина пролёта:"
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.PictureBox3.Name = "PictureBox3"
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Items.AddRange(New Object() {"Прямоугольная", "Круглая", "По книге опор"})
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "L="
        Me.TextBox12.Name = "TextBox12"
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Выноска:"
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Items.AddRange(New Object() {"Выноска", "Тип 1", "Тип 2"})
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "Ответвление"
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Items.AddRange(New Object() {"Нет", "Да"})
        Me.ToolStripMenuItem82.Name = "ToolStripMenuItem82"
        Me.ToolStripMenuItem82.Text = "Ведомость расстановки опор и фундаментов"
        Me.ToolStripMenuItem83.Name = "ToolStripMenuItem83"
        Me.ToolStripMenuItem83.Text = "Ведомость опор №2 (Word)"
        Me.ToolStripMenuItem84.Name = "ToolStripMenuItem84"
        Me.ToolStripMenuItem84.Text = "Узлы учёта абонентов"
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Text = "Освещение"
        Me.ToolStripMenuItem85.Name = "ToolStripMenuItem85"
        Me.ToolStripMenuItem85.Text = "Кабельное освещение"
        Me.ToolStripMenuItem86.Name = "ToolStripMenuItem86"
        Me.ToolStripMenuItem86.Text = "Ведомость опор №3 (Word)"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Text = "Освещение"
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton1)
        Me.Controls.Add(Me.TabControl1)
        Me.TabControl1.TabPages.Add(Me.TabPage1)
        Me.TabControl1.TabPages.Add(Me.TabPage2)
        Me.TabPage1.Controls.Add(Me.RichTextBox1)
        Me.TabPage1.Controls.Add(Me.ComboBox1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.ПрефОоры)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.НомОпоры)
        Me.TabPage1.Controls.Add(Me.МаркаОпоры)
        Me.ToolStrip2.Items.Add(Me.ToolStripButton4)
        Me.ToolStrip2.Items.Add(Me.ToolStripButton5)
        Me.ContextMenuStrip1.Items.Add(Me.ToolStripMenuItem1)
        Me.ContextMenuStrip1.Items.Add(Me.ToolStripMenuItem2)
        Me.TabPage4.Controls.Add(Me.TextBox5)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.TextBox4)
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Controls.Add(Me.TextBox3)
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.Controls.Add(Me.TextBox2)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Controls.Add(Me.ComboBox4)
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me.ComboBox3)
        Me.TabPage4.Controls.Add(Me.Label5)
        Me.TabPage4.Controls.Add(Me.DataGridView1)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.TextBox6)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabControl1.TabPages.Add(Me.TabPage3)
        Me.TabPage3.Controls.Add(Me.ComboBox5)
        ' The split buttons lead the strip: Mono opens a split button's list from its arrow only on the first row of a wrapping strip.
        Me.ToolStrip3.Items.Add(Me.ToolStripSplitButton1)
        Me.ToolStrip3.Items.Add(Me.ToolStripSplitButton2)
        Me.ToolStrip3.Items.Add(Me.ToolStripSplitButton3)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton3)
        Me.TabPage3.Controls.Add(Me.RadioButton1)
        Me.TabPage3.Controls.Add(Me.ComboBox6)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton6)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton7)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton8)
        Me.TabPage3.Controls.Add(Me.CheckBox3)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton9)
        Me.StatusStrip1.Items.Add(Me.ToolStripProgressBar1)
        Me.TabPage3.Controls.Add(Me.RadioButton4)
        Me.TabPage3.Controls.Add(Me.RadioButton2)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.TextBox7)
        Me.TabPage3.Controls.Add(Me.TextBox8)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.GroupBox3.Controls.Add(Me.CheckBox5)
        Me.GroupBox3.Controls.Add(Me.CheckBox4)
        Me.GroupBox3.Controls.Add(Me.CheckBox6)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton11)
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.ComboBox9)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton12)
        Me.GroupBox3.Controls.Add(Me.TextBox10)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton13)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton15)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.GroupBox2.Controls.Add(Me.TextBox9)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.StatusStrip1.Items.Add(Me.ToolStripStatusLabel1)
        Me.ToolStripSplitButton1.DropDownItems.Add(Me.ToolStripMenuItem3)
        Me.ToolStripSplitButton1.DropDownItems.Add(Me.ToolStripMenuItem4)
        Me.ToolStripSplitButton1.DropDownItems.Add(Me.ToolStripMenuItem5)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton17)
        Me.GroupBox2.Controls.Add(Me.RichTextBox2)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.ToolStrip3.Items.Add(Me.ToolStripSeparator2)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton18)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton19)
        Me.ToolStrip3.Items.Add(Me.ToolStripSeparator3)
        Me.ToolStripSplitButton1.DropDownItems.Add(Me.ToolStripMenuItem6)
        Me.ToolStrip3.Items.Add(Me.ToolStripSeparator4)
        Me.ToolStripSplitButton2.DropDownItems.Add(Me.ToolStripMenuItem7)
        Me.ToolStripSplitButton2.DropDownItems.Add(Me.ToolStripMenuItem8)
        Me.ToolStripSplitButton2.DropDownItems.Add(Me.ToolStripMenuItem9)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton20)
        Me.ContextMenuStrip2.Items.Add(Me.ToolStripMenuItem10)
        Me.TabPage6.Controls.Add(Me.DataGridView2)
        Me.ContextMenuStrip3.Items.Add(Me.ToolStripMenuItem11)
        Me.ToolStrip3.Items.Add(Me.ToolStripComboBox1)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem12)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem13)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem14)
        Me.ToolStrip3.Items.Add(Me.ToolStripButton16)
        Me.TabPage4.Controls.Add(Me.Button9)
        Me.TabPage4.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.Button7)
        Me.GroupBox3.Controls.Add(Me.CheckBox9)
        Me.GroupBox3.Controls.Add(Me.CheckBox8)
        Me.GroupBox3.Controls.Add(Me.CheckBox2)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem15)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem16)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem17)
        Me.TabPage3.Controls.Add(Me.DataGridView10)
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.ToolStrip4.Items.Add(Me.ToolStripButton23)
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.ToolStrip4.Items.Add(Me.ToolStripButton24)
        Me.Panel1.Controls.Add(Me.TabControl2)
        Me.TabControl2.TabPages.Add(Me.TabPage4)
        Me.TabControl2.TabPages.Add(Me.TabPage5)
        Me.TabPage5.Controls.Add(Me.TextBox14)
        Me.TabPage5.Controls.Add(Me.Label31)
        Me.TabPage5.Controls.Add(Me.TextBox13)
        Me.TabPage5.Controls.Add(Me.Label11)
        Me.TabPage5.Controls.Add(Me.PictureBox4)
        Me.TabPage5.Controls.Add(Me.TextBox15)
        Me.TabPage5.Controls.Add(Me.Label33)
        Me.TabPage5.Controls.Add(Me.ComboBox12)
        Me.TabPage5.Controls.Add(Me.Label32)
        Me.ToolStrip4.Items.Add(Me.ToolStripButton25)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem18)
        Me.ToolStripSplitButton4.DropDownItems.Add(Me.ToolStripMenuItem26)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.TabPage5.Controls.Add(Me.Button5)
        Me.ContextMenuStrip4.Items.Add(Me.ToolStripTextBox1)
        Me.ContextMenuStrip4.Items.Add(Me.ToolStripTextBox2)
        Me.ContextMenuStrip4.Items.Add(Me.ToolStripTextBox3)
        Me.ContextMenuStrip4.Items.Add(Me.ToolStripTextBox4)
        Me.ToolStrip4.Items.Add(Me.ToolStripSplitButton5)
        Me.ToolStripSplitButton5.DropDownItems.Add(Me.ToolStripMenuItem27)
        Me.ToolStripSplitButton5.DropDownItems.Add(Me.ToolStripMenuItem28)
        Me.ToolStripSplitButton5.DropDownItems.Add(Me.ToolStripMenuItem29)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem30)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem31)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem32)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem33)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem34)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem35)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem36)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem37)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem38)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem39)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem40)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem41)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem42)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem43)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem44)
        Me.TabPage3.Controls.Add(Me.TabControl4)
        Me.TabControl4.TabPages.Add(Me.TabPage8)
        Me.TabPage8.Controls.Add(Me.PictureBox5)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem45)
        Me.ToolStrip4.Items.Add(Me.ToolStripSplitButton6)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem46)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem47)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem48)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem49)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem50)
        Me.ToolStrip4.Items.Add(Me.ToolStripButton26)
        Me.ToolStrip4.Items.Add(Me.ToolStripButton27)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem19)
        Me.TabPage8.Controls.Add(Me.ComboBox13)
        Me.TabPage1.Controls.Add(Me.TabControl3)
        Me.TabControl3.TabPages.Add(Me.TabPage6)
        Me.TabControl3.TabPages.Add(Me.TabPage7)
        Me.TabPage7.Controls.Add(Me.DataGridView22)
        Me.ContextMenuStrip22.Items.Add(Me.ToolStripMenuItem20)
        Me.ContextMenuStrip22.Items.Add(Me.ToolStripMenuItem21)
        Me.TabPage7.Controls.Add(Me.Button2)
        Me.TabPage7.Controls.Add(Me.Button1)
        Me.TabPage7.Controls.Add(Me.Button3)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem22)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem23)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem24)
        Me.ToolStrip4.Items.Add(Me.ToolStripSplitButton4)
        Me.ToolStripSplitButton4.DropDownItems.Add(Me.ToolStripMenuItem25)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem51)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem52)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem53)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem54)
        Me.ToolStripSplitButton4.DropDownItems.Add(Me.ToolStripMenuItem55)
        Me.TabPage4.Controls.Add(Me.TextBox17)
        Me.TabPage4.Controls.Add(Me.Label37)
        Me.TabPage4.Controls.Add(Me.ComboBox15)
        Me.TabPage4.Controls.Add(Me.Label34)
        Me.TabControl2.TabPages.Add(Me.TabPage10)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem56)
        Me.TabPage10.Controls.Add(Me.Button12)
        Me.TabPage10.Controls.Add(Me.ComboBox16)
        Me.TabPage10.Controls.Add(Me.Label38)
        Me.TabPage10.Controls.Add(Me.ComboBox17)
        Me.TabPage10.Controls.Add(Me.Label39)
        Me.TabPage10.Controls.Add(Me.TextBox19)
        Me.TabPage10.Controls.Add(Me.Label41)
        Me.TabPage10.Controls.Add(Me.TextBox18)
        Me.TabPage10.Controls.Add(Me.Label40)
        Me.TabPage10.Controls.Add(Me.PictureBox6)
        Me.TabPage10.Controls.Add(Me.PictureBox7)
        Me.TabControl2.TabPages.Add(Me.TabPage11)
        Me.TabControl2.TabPages.Add(Me.TabPage12)
        Me.TabPage12.Controls.Add(Me.DataGridView3)
        Me.ContextMenuStrip6.Items.Add(Me.ToolStripMenuItem57)
        Me.ContextMenuStrip6.Items.Add(Me.ToolStripMenuItem58)
        Me.TabPage12.Controls.Add(Me.DataGridView4)
        Me.TabPage12.Controls.Add(Me.Button13)
        Me.TabControl2.TabPages.Add(Me.TabPage13)
        Me.TabPage13.Controls.Add(Me.DataGridView5)
        Me.TabPage13.Controls.Add(Me.Button14)
        Me.ToolStripSplitButton5.DropDownItems.Add(Me.ToolStripMenuItem59)
        Me.TabControl3.TabPages.Add(Me.TabPage14)
        Me.TabPage14.Controls.Add(Me.ComboBox19)
        Me.TabPage14.Controls.Add(Me.Label43)
        Me.TabControl2.TabPages.Add(Me.TabPage15)
        Me.TabPage15.Controls.Add(Me.ComboBox18)
        Me.TabPage15.Controls.Add(Me.Label42)
        Me.ToolStripSplitButton5.DropDownItems.Add(Me.ToolStripMenuItem60)
        Me.ToolStripMenuItem60.DropDownItems.Add(Me.ToolStripTextBox5)
        Me.ToolStripSplitButton5.DropDownItems.Add(Me.ToolStripMenuItem61)
        Me.ToolStripMenuItem61.DropDownItems.Add(Me.ToolStripTextBox6)
        Me.ToolStrip4.Items.Add(Me.ToolStripButton10)
        Me.TabPage9.Controls.Add(Me.GroupBox4)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem62)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem63)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem64)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem65)
        Me.ToolStripMenuItem65.DropDownItems.Add(Me.ToolStripTextBox7)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem66)
        Me.ToolStripMenuItem66.DropDownItems.Add(Me.ToolStripTextBox8)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem67)
        Me.ToolStripMenuItem67.DropDownItems.Add(Me.ToolStripTextBox9)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem68)
        Me.ToolStripMenuItem68.DropDownItems.Add(Me.ToolStripTextBox10)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem69)
        Me.ToolStripMenuItem69.DropDownItems.Add(Me.ToolStripTextBox11)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem70)
        Me.ToolStripMenuItem70.DropDownItems.Add(Me.ToolStripTextBox12)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem71)
        Me.ToolStripMenuItem71.DropDownItems.Add(Me.ToolStripTextBox13)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem72)
        Me.ToolStripMenuItem72.DropDownItems.Add(Me.ToolStripTextBox14)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem73)
        Me.ToolStripMenuItem73.DropDownItems.Add(Me.ToolStripTextBox15)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem74)
        Me.ToolStripMenuItem74.DropDownItems.Add(Me.ToolStripTextBox16)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem75)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem77)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem76)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem78)
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel5)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel16)
        Me.TableLayoutPanel16.Controls.Add(Me.TableLayoutPanel15)
        Me.TableLayoutPanel15.Controls.Add(Me.TableLayoutPanel18)
        Me.TableLayoutPanel18.Controls.Add(Me.TableLayoutPanel17)
        Me.TableLayoutPanel17.Controls.Add(Me.TableLayoutPanel11)
        Me.TableLayoutPanel11.Controls.Add(Me.TableLayoutPanel14)
        Me.TableLayoutPanel14.Controls.Add(Me.TableLayoutPanel13)
        Me.TableLayoutPanel13.Controls.Add(Me.TableLayoutPanel12)
        Me.TableLayoutPanel12.Controls.Add(Me.TableLayoutPanel3)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel19)
        Me.TableLayoutPanel19.Controls.Add(Me.TableLayoutPanel21)
        Me.TableLayoutPanel21.Controls.Add(Me.TableLayoutPanel22)
        Me.TableLayoutPanel22.Controls.Add(Me.TableLayoutPanel25)
        Me.TableLayoutPanel25.Controls.Add(Me.TableLayoutPanel23)
        Me.TableLayoutPanel23.Controls.Add(Me.TableLayoutPanel24)
        Me.TableLayoutPanel24.Controls.Add(Me.TableLayoutPanel20)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem79)
        Me.ToolStripSplitButton6.DropDownItems.Add(Me.ToolStripMenuItem80)
        Me.TableLayoutPanel20.Controls.Add(Me.TableLayoutPanel26)
        Me.TableLayoutPanel26.Controls.Add(Me.Label44)
        Me.TableLayoutPanel26.Controls.Add(Me.ComboBox22)
        Me.TableLayoutPanel26.Controls.Add(Me.TextBox20)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem81)
        Me.TableLayoutPanel26.Controls.Add(Me.DataGridView201)
        Me.ToolStrip4.Items.Add(Me.ToolStripButton270)
        Me.ToolStrip4.Items.Add(Me.ToolStripButton280)
        Me.TabControl4.TabPages.Add(Me.TabPage9)
        Me.TabPage9.Controls.Add(Me.TableLayoutPanel28)
        Me.TableLayoutPanel28.Controls.Add(Me.CheckBox7)
        Me.TableLayoutPanel28.Controls.Add(Me.TableLayoutPanel33)
        Me.TableLayoutPanel33.Controls.Add(Me.Label35)
        Me.TableLayoutPanel33.Controls.Add(Me.TextBox16)
        Me.TableLayoutPanel33.Controls.Add(Me.Button11)
        Me.TableLayoutPanel33.Controls.Add(Me.Label36)
        Me.TableLayoutPanel33.Controls.Add(Me.ComboBox20)
        Me.TableLayoutPanel33.Controls.Add(Me.TableLayoutPanel32)
        Me.TableLayoutPanel32.Controls.Add(Me.Label17)
        Me.TableLayoutPanel32.Controls.Add(Me.ComboBox14)
        Me.TableLayoutPanel32.Controls.Add(Me.CheckBox12)
        Me.TableLayoutPanel32.Controls.Add(Me.TableLayoutPanel31)
        Me.TableLayoutPanel31.Controls.Add(Me.Label45)
        Me.TableLayoutPanel31.Controls.Add(Me.Button15)
        Me.TableLayoutPanel31.Controls.Add(Me.ComboBox21)
        Me.TableLayoutPanel31.Controls.Add(Me.TableLayoutPanel30)
        Me.TableLayoutPanel30.Controls.Add(Me.ComboBox8)
        Me.TableLayoutPanel30.Controls.Add(Me.Label20)
        Me.TableLayoutPanel30.Controls.Add(Me.TableLayoutPanel10)
        Me.TableLayoutPanel10.Controls.Add(Me.Label28)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBox11)
        Me.TableLayoutPanel10.Controls.Add(Me.Label29)
        Me.TableLayoutPanel10.Controls.Add(Me.CheckBox11)
        Me.TableLayoutPanel10.Controls.Add(Me.CheckBox10)
        Me.TableLayoutPanel10.Controls.Add(Me.Label25)
        Me.TableLayoutPanel10.Controls.Add(Me.TableLayoutPanel8)
        Me.TableLayoutPanel8.Controls.Add(Me.Button10)
        Me.TableLayoutPanel8.Controls.Add(Me.ComboBox7)
        Me.TableLayoutPanel8.Controls.Add(Me.Label21)
        Me.TableLayoutPanel8.Controls.Add(Me.TableLayoutPanel7)
        Me.TableLayoutPanel7.Controls.Add(Me.PictureBox3)
        Me.TableLayoutPanel7.Controls.Add(Me.ComboBox2)
        Me.TableLayoutPanel7.Controls.Add(Me.Label3)
        Me.TableLayoutPanel7.Controls.Add(Me.TextBox12)
        Me.TableLayoutPanel7.Controls.Add(Me.Label24)
        Me.TableLayoutPanel7.Controls.Add(Me.ComboBox10)
        Me.TableLayoutPanel7.Controls.Add(Me.CheckBox1)
        Me.TableLayoutPanel7.Controls.Add(Me.ComboBox11)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem82)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem83)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem84)
        Me.TableLayoutPanel7.Controls.Add(Me.CheckBox13)
        Me.ContextMenuStrip5.Items.Add(Me.ToolStripMenuItem85)
        Me.ToolStripSplitButton3.DropDownItems.Add(Me.ToolStripMenuItem86)
        Me.ToolStrip4.Items.Add(Me.ToolStripButton2)
        Me.ToolStrip4.Items.Add(Me.ToolStripSeparator1)
        Me.RichTextBox1.Location = New System.Drawing.Point(6, 6)
        Me.RichTextBox1.Size = New System.Drawing.Size(300, 60)
        Me.ComboBox1.Location = New System.Drawing.Point(312, 6)
        Me.ComboBox1.Size = New System.Drawing.Size(170, 22)
        Me.Label1.Location = New System.Drawing.Point(6, 72)
        Me.Label1.AutoSize = True
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Label2.Location = New System.Drawing.Point(142, 72)
        Me.Label2.AutoSize = True
        Me.Label2.Size = New System.Drawing.Size(130, 20)
        Me.ПрефОоры.Location = New System.Drawing.Point(142, 100)
        Me.ПрефОоры.Size = New System.Drawing.Size(130, 22)
        Me.Label4.Location = New System.Drawing.Point(278, 72)
        Me.Label4.AutoSize = True
        Me.Label4.Size = New System.Drawing.Size(130, 20)
        Me.TextBox1.Location = New System.Drawing.Point(6, 100)
        Me.TextBox1.Size = New System.Drawing.Size(130, 22)
        Me.НомОпоры.Location = New System.Drawing.Point(278, 100)
        Me.НомОпоры.Size = New System.Drawing.Size(130, 22)
        Me.МаркаОпоры.Location = New System.Drawing.Point(414, 100)
        Me.МаркаОпоры.Size = New System.Drawing.Size(170, 22)
        Me.TextBox5.Location = New System.Drawing.Point(394, 68)
        Me.TextBox5.Size = New System.Drawing.Size(130, 22)
        Me.Label10.Location = New System.Drawing.Point(394, 50)
        Me.Label10.AutoSize = True
        Me.Label10.Size = New System.Drawing.Size(130, 20)
        Me.TextBox4.Location = New System.Drawing.Point(394, 24)
        Me.TextBox4.Size = New System.Drawing.Size(130, 22)
        Me.Label9.Location = New System.Drawing.Point(394, 6)
        Me.Label9.AutoSize = True
        Me.Label9.Size = New System.Drawing.Size(130, 20)
        Me.TextBox3.Location = New System.Drawing.Point(200, 68)
        Me.TextBox3.Size = New System.Drawing.Size(130, 22)
        Me.Label8.Location = New System.Drawing.Point(200, 50)
        Me.Label8.AutoSize = True
        Me.Label8.Size = New System.Drawing.Size(130, 20)
        Me.TextBox2.Location = New System.Drawing.Point(6, 112)
        Me.TextBox2.Size = New System.Drawing.Size(130, 22)
        Me.Label7.Location = New System.Drawing.Point(6, 94)
        Me.Label7.AutoSize = True
        Me.Label7.Size = New System.Drawing.Size(130, 20)
        Me.ComboBox4.Location = New System.Drawing.Point(6, 68)
        Me.ComboBox4.Size = New System.Drawing.Size(170, 22)
        Me.Label6.Location = New System.Drawing.Point(6, 50)
        Me.Label6.AutoSize = True
        Me.Label6.Size = New System.Drawing.Size(130, 20)
        Me.ComboBox3.Location = New System.Drawing.Point(6, 24)
        Me.ComboBox3.Size = New System.Drawing.Size(170, 22)
        Me.Label5.Location = New System.Drawing.Point(6, 6)
        Me.Label5.AutoSize = True
        Me.Label5.Size = New System.Drawing.Size(130, 20)
        Me.DataGridView1.Location = New System.Drawing.Point(6, 184)
        Me.DataGridView1.Size = New System.Drawing.Size(570, 150)
        Me.Label13.Location = New System.Drawing.Point(488, 6)
        Me.Label13.AutoSize = True
        Me.Label13.Size = New System.Drawing.Size(130, 20)
        Me.TextBox6.Location = New System.Drawing.Point(200, 24)
        Me.TextBox6.Size = New System.Drawing.Size(130, 22)
        Me.Label12.Location = New System.Drawing.Point(200, 6)
        Me.Label12.AutoSize = True
        Me.Label12.Size = New System.Drawing.Size(130, 20)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 128)
        Me.GroupBox2.Size = New System.Drawing.Size(560, 120)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(620, 420)
        Me.TabControl3.Location = New System.Drawing.Point(6, 254)
        Me.TabControl3.Size = New System.Drawing.Size(600, 330)
        Me.TabControl2.Location = New System.Drawing.Point(6, 6)
        Me.TabControl2.Size = New System.Drawing.Size(600, 380)
        Me.ComboBox5.Location = New System.Drawing.Point(6, 6)
        Me.ComboBox5.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton1.Location = New System.Drawing.Point(182, 6)
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Size = New System.Drawing.Size(150, 22)
        Me.ComboBox6.Location = New System.Drawing.Point(338, 6)
        Me.ComboBox6.Size = New System.Drawing.Size(170, 22)
        Me.Label14.Location = New System.Drawing.Point(6, 34)
        Me.Label14.AutoSize = True
        Me.Label14.Size = New System.Drawing.Size(130, 20)
        Me.CheckBox3.Location = New System.Drawing.Point(210, 34)
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Size = New System.Drawing.Size(170, 22)
        Me.RadioButton4.Location = New System.Drawing.Point(370, 34)
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Size = New System.Drawing.Size(150, 22)
        Me.RadioButton2.Location = New System.Drawing.Point(6, 62)
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Size = New System.Drawing.Size(150, 22)
        Me.Label15.Location = New System.Drawing.Point(162, 62)
        Me.Label15.AutoSize = True
        Me.Label15.Size = New System.Drawing.Size(130, 20)
        Me.TextBox7.Location = New System.Drawing.Point(298, 62)
        Me.TextBox7.Size = New System.Drawing.Size(130, 22)
        Me.TextBox8.Location = New System.Drawing.Point(434, 62)
        Me.TextBox8.Size = New System.Drawing.Size(130, 22)
        Me.Label16.Location = New System.Drawing.Point(6, 90)
        Me.Label16.AutoSize = True
        Me.Label16.Size = New System.Drawing.Size(130, 20)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 116)
        Me.GroupBox3.Size = New System.Drawing.Size(560, 120)
        Me.DataGridView10.Location = New System.Drawing.Point(6, 242)
        Me.DataGridView10.Size = New System.Drawing.Size(520, 150)
        Me.TabControl4.Location = New System.Drawing.Point(6, 398)
        Me.TabControl4.Size = New System.Drawing.Size(600, 330)
        Me.TextBox14.Location = New System.Drawing.Point(6, 6)
        Me.TextBox14.Size = New System.Drawing.Size(130, 22)
        Me.Label31.Location = New System.Drawing.Point(142, 6)
        Me.Label31.AutoSize = True
        Me.Label31.Size = New System.Drawing.Size(130, 20)
        Me.TextBox13.Location = New System.Drawing.Point(278, 6)
        Me.TextBox13.Size = New System.Drawing.Size(130, 22)
        Me.Label11.Location = New System.Drawing.Point(414, 6)
        Me.Label11.AutoSize = True
        Me.Label11.Size = New System.Drawing.Size(130, 20)
        Me.PictureBox4.Location = New System.Drawing.Point(6, 34)
        Me.PictureBox4.Size = New System.Drawing.Size(48, 48)
        Me.TextBox15.Location = New System.Drawing.Point(60, 34)
        Me.TextBox15.Size = New System.Drawing.Size(130, 22)
        Me.Label33.Location = New System.Drawing.Point(196, 34)
        Me.Label33.AutoSize = True
        Me.Label33.Size = New System.Drawing.Size(130, 20)
        Me.ComboBox12.Location = New System.Drawing.Point(332, 34)
        Me.ComboBox12.Size = New System.Drawing.Size(170, 22)
        Me.Label32.Location = New System.Drawing.Point(6, 88)
        Me.Label32.AutoSize = True
        Me.Label32.Size = New System.Drawing.Size(130, 20)
        Me.Button5.Location = New System.Drawing.Point(142, 88)
        Me.Button5.Size = New System.Drawing.Size(110, 26)
        Me.DataGridView22.Location = New System.Drawing.Point(6, 6)
        Me.DataGridView22.Size = New System.Drawing.Size(520, 150)
        Me.Button2.Location = New System.Drawing.Point(6, 162)
        Me.Button2.Size = New System.Drawing.Size(110, 26)
        Me.Button1.Location = New System.Drawing.Point(122, 162)
        Me.Button1.Size = New System.Drawing.Size(110, 26)
        Me.Button3.Location = New System.Drawing.Point(238, 162)
        Me.Button3.Size = New System.Drawing.Size(110, 26)
        Me.TextBox17.Location = New System.Drawing.Point(394, 156)
        Me.TextBox17.Size = New System.Drawing.Size(130, 22)
        Me.Label37.Location = New System.Drawing.Point(394, 138)
        Me.Label37.AutoSize = True
        Me.Label37.Size = New System.Drawing.Size(130, 20)
        Me.ComboBox15.Location = New System.Drawing.Point(394, 112)
        Me.ComboBox15.Size = New System.Drawing.Size(170, 22)
        Me.Label34.Location = New System.Drawing.Point(394, 94)
        Me.Label34.AutoSize = True
        Me.Label34.Size = New System.Drawing.Size(130, 20)
        Me.PictureBox5.Location = New System.Drawing.Point(6, 6)
        Me.PictureBox5.Size = New System.Drawing.Size(48, 48)
        Me.ComboBox13.Location = New System.Drawing.Point(60, 6)
        Me.ComboBox13.Size = New System.Drawing.Size(170, 22)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Size = New System.Drawing.Size(560, 120)
        Me.TableLayoutPanel28.ColumnCount = 2
        Me.TableLayoutPanel28.AutoSize = True
        Me.TableLayoutPanel28.Location = New System.Drawing.Point(6, 132)
        Me.TableLayoutPanel28.Size = New System.Drawing.Size(560, 60)
        Me.Button12.Location = New System.Drawing.Point(6, 6)
        Me.Button12.Size = New System.Drawing.Size(110, 26)
        Me.ComboBox16.Location = New System.Drawing.Point(122, 6)
        Me.ComboBox16.Size = New System.Drawing.Size(170, 22)
        Me.Label38.Location = New System.Drawing.Point(298, 6)
        Me.Label38.AutoSize = True
        Me.Label38.Size = New System.Drawing.Size(130, 20)
        Me.ComboBox17.Location = New System.Drawing.Point(6, 38)
        Me.ComboBox17.Size = New System.Drawing.Size(170, 22)
        Me.Label39.Location = New System.Drawing.Point(182, 38)
        Me.Label39.AutoSize = True
        Me.Label39.Size = New System.Drawing.Size(130, 20)
        Me.TextBox19.Location = New System.Drawing.Point(318, 38)
        Me.TextBox19.Size = New System.Drawing.Size(130, 22)
        Me.Label41.Location = New System.Drawing.Point(454, 38)
        Me.Label41.AutoSize = True
        Me.Label41.Size = New System.Drawing.Size(130, 20)
        Me.TextBox18.Location = New System.Drawing.Point(6, 66)
        Me.TextBox18.Size = New System.Drawing.Size(130, 22)
        Me.Label40.Location = New System.Drawing.Point(142, 66)
        Me.Label40.AutoSize = True
        Me.Label40.Size = New System.Drawing.Size(130, 20)
        Me.PictureBox6.Location = New System.Drawing.Point(414, 66)
        Me.PictureBox6.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox7.Location = New System.Drawing.Point(468, 66)
        Me.PictureBox7.Size = New System.Drawing.Size(48, 48)
        Me.DataGridView3.Location = New System.Drawing.Point(6, 6)
        Me.DataGridView3.Size = New System.Drawing.Size(520, 150)
        Me.DataGridView4.Location = New System.Drawing.Point(6, 162)
        Me.DataGridView4.Size = New System.Drawing.Size(520, 150)
        Me.Button13.Location = New System.Drawing.Point(6, 318)
        Me.Button13.Size = New System.Drawing.Size(140, 26)
        Me.DataGridView5.Location = New System.Drawing.Point(6, 6)
        Me.DataGridView5.Size = New System.Drawing.Size(520, 150)
        Me.Button14.Location = New System.Drawing.Point(6, 162)
        Me.Button14.Size = New System.Drawing.Size(110, 26)
        Me.ComboBox19.Location = New System.Drawing.Point(6, 6)
        Me.ComboBox19.Size = New System.Drawing.Size(170, 22)
        Me.Label43.Location = New System.Drawing.Point(182, 6)
        Me.Label43.AutoSize = True
        Me.Label43.Size = New System.Drawing.Size(130, 20)
        Me.ComboBox18.Location = New System.Drawing.Point(6, 6)
        Me.ComboBox18.Size = New System.Drawing.Size(170, 22)
        Me.Label42.Location = New System.Drawing.Point(182, 6)
        Me.Label42.AutoSize = True
        Me.Label42.Size = New System.Drawing.Size(130, 20)
        Me.TextBox9.Location = New System.Drawing.Point(6, 6)
        Me.TextBox9.Size = New System.Drawing.Size(130, 22)
        Me.Label22.Location = New System.Drawing.Point(142, 6)
        Me.Label22.AutoSize = True
        Me.Label22.Size = New System.Drawing.Size(130, 20)
        Me.RichTextBox2.Location = New System.Drawing.Point(278, 6)
        Me.RichTextBox2.Size = New System.Drawing.Size(300, 60)
        Me.Label23.Location = New System.Drawing.Point(6, 72)
        Me.Label23.AutoSize = True
        Me.Label23.Size = New System.Drawing.Size(130, 20)
        Me.DataGridView2.Location = New System.Drawing.Point(6, 6)
        Me.DataGridView2.Size = New System.Drawing.Size(520, 150)
        Me.Button9.Location = New System.Drawing.Point(238, 144)
        Me.Button9.Size = New System.Drawing.Size(110, 26)
        Me.Button8.Location = New System.Drawing.Point(122, 144)
        Me.Button8.Size = New System.Drawing.Size(110, 26)
        Me.Label18.Location = New System.Drawing.Point(238, 254)
        Me.Label18.AutoSize = True
        Me.Label18.Size = New System.Drawing.Size(130, 20)
        Me.Button7.Location = New System.Drawing.Point(6, 144)
        Me.Button7.Size = New System.Drawing.Size(110, 26)
        Me.CheckBox9.Location = New System.Drawing.Point(6, 92)
        Me.CheckBox9.Visible = False
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Size = New System.Drawing.Size(170, 22)
        Me.CheckBox8.Location = New System.Drawing.Point(182, 92)
        Me.CheckBox8.Visible = False
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Size = New System.Drawing.Size(170, 22)
        Me.CheckBox2.Location = New System.Drawing.Point(358, 92)
        Me.CheckBox2.Visible = False
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Size = New System.Drawing.Size(170, 22)
        Me.PictureBox2.Location = New System.Drawing.Point(6, 314)
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.Location = New System.Drawing.Point(60, 314)
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.Label27.Location = New System.Drawing.Point(114, 314)
        Me.Label27.AutoSize = True
        Me.Label27.Size = New System.Drawing.Size(130, 20)
        Me.Label26.Location = New System.Drawing.Point(250, 314)
        Me.Label26.AutoSize = True
        Me.Label26.Size = New System.Drawing.Size(130, 20)
        Me.CheckBox5.Location = New System.Drawing.Point(6, 16)
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Size = New System.Drawing.Size(170, 22)
        Me.CheckBox4.Location = New System.Drawing.Point(182, 16)
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Size = New System.Drawing.Size(170, 22)
        Me.CheckBox6.Location = New System.Drawing.Point(358, 16)
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Size = New System.Drawing.Size(170, 22)
        Me.Button4.Location = New System.Drawing.Point(6, 34)
        Me.Button4.Size = New System.Drawing.Size(110, 26)
        Me.Label19.Location = New System.Drawing.Point(122, 42)
        Me.Label19.AutoSize = True
        Me.Label19.Size = New System.Drawing.Size(130, 20)
        Me.ComboBox9.Location = New System.Drawing.Point(258, 42)
        Me.ComboBox9.Size = New System.Drawing.Size(170, 22)
        Me.TextBox10.Location = New System.Drawing.Point(434, 42)
        Me.TextBox10.Size = New System.Drawing.Size(130, 22)
        Me.Button6.Location = New System.Drawing.Point(6, 66)
        Me.Button6.Size = New System.Drawing.Size(110, 26)
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(560, 60)
        Me.Label30.Location = New System.Drawing.Point(6, 6)
        Me.Label30.AutoSize = True
        Me.Label30.Size = New System.Drawing.Size(130, 20)
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 390)
        Me.ProgressBar1.Size = New System.Drawing.Size(300, 20)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel16.ColumnCount = 2
        Me.TableLayoutPanel16.AutoSize = True
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel15.ColumnCount = 2
        Me.TableLayoutPanel15.AutoSize = True
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel18.ColumnCount = 2
        Me.TableLayoutPanel18.AutoSize = True
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel17.ColumnCount = 2
        Me.TableLayoutPanel17.AutoSize = True
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.AutoSize = True
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel14.ColumnCount = 2
        Me.TableLayoutPanel14.AutoSize = True
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.AutoSize = True
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel12.ColumnCount = 2
        Me.TableLayoutPanel12.AutoSize = True
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel19.ColumnCount = 2
        Me.TableLayoutPanel19.AutoSize = True
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel21.ColumnCount = 2
        Me.TableLayoutPanel21.AutoSize = True
        Me.TableLayoutPanel21.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel21.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel22.ColumnCount = 2
        Me.TableLayoutPanel22.AutoSize = True
        Me.TableLayoutPanel22.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel22.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel25.ColumnCount = 2
        Me.TableLayoutPanel25.AutoSize = True
        Me.TableLayoutPanel25.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel25.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel23.ColumnCount = 2
        Me.TableLayoutPanel23.AutoSize = True
        Me.TableLayoutPanel23.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel23.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel24.ColumnCount = 2
        Me.TableLayoutPanel24.AutoSize = True
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel20.ColumnCount = 2
        Me.TableLayoutPanel20.AutoSize = True
        Me.TableLayoutPanel20.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel20.Size = New System.Drawing.Size(560, 60)
        Me.TableLayoutPanel26.ColumnCount = 2
        Me.TableLayoutPanel26.AutoSize = True
        Me.TableLayoutPanel26.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel26.Size = New System.Drawing.Size(560, 60)
        Me.Label44.Location = New System.Drawing.Point(6, 6)
        Me.Label44.AutoSize = True
        Me.Label44.Size = New System.Drawing.Size(130, 20)
        Me.ComboBox22.Location = New System.Drawing.Point(142, 6)
        Me.ComboBox22.Size = New System.Drawing.Size(170, 22)
        Me.TextBox20.Location = New System.Drawing.Point(318, 6)
        Me.TextBox20.Size = New System.Drawing.Size(130, 22)
        Me.DataGridView201.Location = New System.Drawing.Point(6, 34)
        Me.DataGridView201.Size = New System.Drawing.Size(520, 150)
        Me.CheckBox7.Location = New System.Drawing.Point(6, 6)
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Size = New System.Drawing.Size(170, 22)
        Me.TableLayoutPanel33.ColumnCount = 2
        Me.TableLayoutPanel33.AutoSize = True
        Me.TableLayoutPanel33.Location = New System.Drawing.Point(6, 34)
        Me.TableLayoutPanel33.Size = New System.Drawing.Size(560, 60)
        Me.Label35.Location = New System.Drawing.Point(6, 6)
        Me.Label35.AutoSize = True
        Me.Label35.Size = New System.Drawing.Size(130, 20)
        Me.TextBox16.Location = New System.Drawing.Point(142, 6)
        Me.TextBox16.Size = New System.Drawing.Size(130, 22)
        Me.Button11.Location = New System.Drawing.Point(278, 6)
        Me.Button11.Size = New System.Drawing.Size(110, 26)
        Me.Label36.Location = New System.Drawing.Point(394, 6)
        Me.Label36.AutoSize = True
        Me.Label36.Size = New System.Drawing.Size(130, 20)
        Me.ComboBox20.Location = New System.Drawing.Point(6, 38)
        Me.ComboBox20.Size = New System.Drawing.Size(170, 22)
        Me.TableLayoutPanel32.ColumnCount = 2
        Me.TableLayoutPanel32.AutoSize = True
        Me.TableLayoutPanel32.Location = New System.Drawing.Point(6, 66)
        Me.TableLayoutPanel32.Size = New System.Drawing.Size(560, 60)
        Me.Label17.Location = New System.Drawing.Point(6, 6)
        Me.Label17.AutoSize = True
        Me.Label17.Size = New System.Drawing.Size(130, 20)
        Me.ComboBox14.Location = New System.Drawing.Point(142, 6)
        Me.ComboBox14.Size = New System.Drawing.Size(170, 22)
        Me.CheckBox12.Location = New System.Drawing.Point(318, 6)
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Size = New System.Drawing.Size(170, 22)
        Me.TableLayoutPanel31.ColumnCount = 2
        Me.TableLayoutPanel31.AutoSize = True
        Me.TableLayoutPanel31.Location = New System.Drawing.Point(6, 34)
        Me.TableLayoutPanel31.Size = New System.Drawing.Size(560, 60)
        Me.Label45.Location = New System.Drawing.Point(6, 6)
        Me.Label45.AutoSize = True
        Me.Label45.Size = New System.Drawing.Size(130, 20)
        Me.Button15.Location = New System.Drawing.Point(142, 6)
        Me.Button15.Size = New System.Drawing.Size(110, 26)
        Me.ComboBox21.Location = New System.Drawing.Point(258, 6)
        Me.ComboBox21.Size = New System.Drawing.Size(170, 22)
        Me.TableLayoutPanel30.ColumnCount = 2
        Me.TableLayoutPanel30.AutoSize = True
        Me.TableLayoutPanel30.Location = New System.Drawing.Point(6, 38)
        Me.TableLayoutPanel30.Size = New System.Drawing.Size(560, 60)
        Me.ComboBox8.Location = New System.Drawing.Point(6, 6)
        Me.ComboBox8.Size = New System.Drawing.Size(170, 22)
        Me.Label20.Location = New System.Drawing.Point(182, 6)
        Me.Label20.AutoSize = True
        Me.Label20.Size = New System.Drawing.Size(130, 20)
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.AutoSize = True
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(6, 34)
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(560, 60)
        Me.Label28.Location = New System.Drawing.Point(6, 6)
        Me.Label28.AutoSize = True
        Me.Label28.Size = New System.Drawing.Size(130, 20)
        Me.TextBox11.Location = New System.Drawing.Point(142, 6)
        Me.TextBox11.Size = New System.Drawing.Size(130, 22)
        Me.Label29.Location = New System.Drawing.Point(278, 6)
        Me.Label29.AutoSize = True
        Me.Label29.Size = New System.Drawing.Size(130, 20)
        Me.CheckBox11.Location = New System.Drawing.Point(6, 34)
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Size = New System.Drawing.Size(170, 22)
        Me.CheckBox10.Location = New System.Drawing.Point(182, 34)
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Size = New System.Drawing.Size(170, 22)
        Me.Label25.Location = New System.Drawing.Point(358, 34)
        Me.Label25.AutoSize = True
        Me.Label25.Size = New System.Drawing.Size(130, 20)
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(6, 62)
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(560, 60)
        Me.Button10.Location = New System.Drawing.Point(6, 6)
        Me.Button10.Size = New System.Drawing.Size(110, 26)
        Me.ComboBox7.Location = New System.Drawing.Point(122, 6)
        Me.ComboBox7.Size = New System.Drawing.Size(170, 22)
        Me.Label21.Location = New System.Drawing.Point(298, 6)
        Me.Label21.AutoSize = True
        Me.Label21.Size = New System.Drawing.Size(130, 20)
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(6, 38)
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(560, 60)
        Me.PictureBox3.Location = New System.Drawing.Point(6, 6)
        Me.PictureBox3.Size = New System.Drawing.Size(48, 48)
        Me.ComboBox2.Location = New System.Drawing.Point(60, 6)
        Me.ComboBox2.Size = New System.Drawing.Size(170, 22)
        Me.Label3.Location = New System.Drawing.Point(236, 6)
        Me.Label3.AutoSize = True
        Me.Label3.Size = New System.Drawing.Size(130, 20)
        Me.TextBox12.Location = New System.Drawing.Point(372, 6)
        Me.TextBox12.Size = New System.Drawing.Size(130, 22)
        Me.Label24.Location = New System.Drawing.Point(6, 60)
        Me.Label24.AutoSize = True
        Me.Label24.Size = New System.Drawing.Size(130, 20)
        Me.ComboBox10.Location = New System.Drawing.Point(142, 60)
        Me.ComboBox10.Size = New System.Drawing.Size(170, 22)
        Me.CheckBox1.Location = New System.Drawing.Point(318, 60)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Size = New System.Drawing.Size(170, 22)
        Me.ComboBox11.Location = New System.Drawing.Point(6, 88)
        Me.ComboBox11.Size = New System.Drawing.Size(170, 22)
        Me.CheckBox13.Location = New System.Drawing.Point(182, 88)
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Size = New System.Drawing.Size(170, 22)
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView22.ContextMenuStrip = Me.ContextMenuStrip22
        Me.ComboBox1.ContextMenuStrip = Me.ContextMenuStrip5
        Me.TextBox1.ContextMenuStrip = Me.ContextMenuStrip100
        Me.TextBox6.ContextMenuStrip = Me.ContextMenuStrip101
        ' Mono gives a text box its own edit menu, which would stand before the menu strip.
        Me.TextBox1.ContextMenu = Nothing
        Me.TextBox6.ContextMenu = Nothing
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage1.AutoScroll = True
        Me.TabPage2.AutoScroll = True
        Me.TabPage3.AutoScroll = True
        Me.TabPage4.AutoScroll = True
        Me.TabPage5.AutoScroll = True
        Me.TabPage6.AutoScroll = True
        Me.TabPage7.AutoScroll = True
        Me.TabPage8.AutoScroll = True
        Me.TabPage9.AutoScroll = True
        Me.TabPage10.AutoScroll = True
        Me.TabPage11.AutoScroll = True
        Me.TabPage12.AutoScroll = True
        Me.TabPage13.AutoScroll = True
        Me.TabPage14.AutoScroll = True
        Me.TabPage15.AutoScroll = True
        Me.Controls.Add(Me.StatusStrip1)
        Me.ToolStrip4.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.Controls.Add(Me.ToolStrip4)
        Me.ToolStrip3.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.Controls.Add(Me.ToolStrip3)
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.Controls.Add(Me.ToolStrip2)
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.Controls.Add(Me.ToolStrip1)
        Me.ClientSize = New System.Drawing.Size(900, 720)
        Me.Name = "Form1"
        Me.Text = "TELREVAN"
        Me.KeyPreview = True
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
