<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Explorer1
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents ToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("О программе")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Основные правила")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Настройки")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Каталог")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Провод / кабель")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Опора ВЛ")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Типовой проект")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("База данных", New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode5, TreeNode6, TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Построение трассы")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Корректировка трассы")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Оформление трассы")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Трасса", New System.Windows.Forms.TreeNode() {TreeNode9, TreeNode10, TreeNode11})
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Редактор трассы")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Механический расчет", -2, -2)
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Электрический расчет", -2, -2)
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Предварительная спецификация")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Итоговая спецификация")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Расчеты", New System.Windows.Forms.TreeNode() {TreeNode14, TreeNode15, TreeNode16, TreeNode17})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Explorer1))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.ToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.TreeView = New System.Windows.Forms.TreeView()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.RichTextBox11 = New System.Windows.Forms.RichTextBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.RichTextBox10 = New System.Windows.Forms.RichTextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.RichTextBox4 = New System.Windows.Forms.RichTextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.RichTextBox12 = New System.Windows.Forms.RichTextBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.RichTextBox5 = New System.Windows.Forms.RichTextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.RichTextBox9 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox6 = New System.Windows.Forms.RichTextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.RichTextBox21 = New System.Windows.Forms.RichTextBox()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.RichTextBox7 = New System.Windows.Forms.RichTextBox()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.RichTextBox8 = New System.Windows.Forms.RichTextBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.RichTextBox20 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox13 = New System.Windows.Forms.RichTextBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.RichTextBox17 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox14 = New System.Windows.Forms.RichTextBox()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.RichTextBox18 = New System.Windows.Forms.RichTextBox()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.RichTextBox15 = New System.Windows.Forms.RichTextBox()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.RichTextBox19 = New System.Windows.Forms.RichTextBox()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.RichTextBox16 = New System.Windows.Forms.RichTextBox()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.RichTextBox22 = New System.Windows.Forms.RichTextBox()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.RichTextBox25 = New System.Windows.Forms.RichTextBox()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.RichTextBox23 = New System.Windows.Forms.RichTextBox()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.RichTextBox26 = New System.Windows.Forms.RichTextBox()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.RichTextBox24 = New System.Windows.Forms.RichTextBox()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.RichTextBox28 = New System.Windows.Forms.RichTextBox()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.RichTextBox27 = New System.Windows.Forms.RichTextBox()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.ToolStripContainer.ContentPanel.SuspendLayout()
        Me.ToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer.SuspendLayout()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.Color.Green
        Me.MenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(884, 24)
        Me.MenuStrip.TabIndex = 0
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'ToolStripContainer
        '
        '
        'ToolStripContainer.ContentPanel
        '
        Me.ToolStripContainer.ContentPanel.Controls.Add(Me.SplitContainer)
        Me.ToolStripContainer.ContentPanel.Size = New System.Drawing.Size(884, 538)
        Me.ToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer.Name = "ToolStripContainer"
        Me.ToolStripContainer.Size = New System.Drawing.Size(884, 562)
        Me.ToolStripContainer.TabIndex = 7
        Me.ToolStripContainer.Text = "ToolStripContainer1"
        '
        'ToolStripContainer.TopToolStripPanel
        '
        Me.ToolStripContainer.TopToolStripPanel.Controls.Add(Me.MenuStrip)
        '
        'SplitContainer
        '
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.TreeView)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer.Size = New System.Drawing.Size(884, 538)
        Me.SplitContainer.SplitterDistance = 250
        Me.SplitContainer.TabIndex = 0
        Me.SplitContainer.Text = "SplitContainer1"
        '
        'TreeView
        '
        Me.TreeView.BackColor = System.Drawing.Color.White
        Me.TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TreeView.ForeColor = System.Drawing.Color.Black
        Me.TreeView.HotTracking = True
        Me.TreeView.LineColor = System.Drawing.Color.Green
        Me.TreeView.Location = New System.Drawing.Point(0, 0)
        Me.TreeView.Name = "TreeView"
        TreeNode1.Name = "Узел5"
        TreeNode1.Text = "О программе"
        TreeNode2.Name = "Узел7"
        TreeNode2.Text = "Основные правила"
        TreeNode3.Name = "Узел8"
        TreeNode3.Text = "Настройки"
        TreeNode4.Name = "Узел3"
        TreeNode4.Text = "Каталог"
        TreeNode5.Name = "Узел1"
        TreeNode5.Text = "Провод / кабель"
        TreeNode6.Name = "Узел2"
        TreeNode6.Text = "Опора ВЛ"
        TreeNode7.Name = "Узел0"
        TreeNode7.Text = "Типовой проект"
        TreeNode8.Name = "Узел9"
        TreeNode8.Text = "База данных"
        TreeNode9.Name = "Узел0"
        TreeNode9.Text = "Построение трассы"
        TreeNode10.Name = "Узел2"
        TreeNode10.Text = "Корректировка трассы"
        TreeNode11.Name = "Узел3"
        TreeNode11.Text = "Оформление трассы"
        TreeNode12.Name = "Узел10"
        TreeNode12.Text = "Трасса"
        TreeNode13.Name = "Узел11"
        TreeNode13.Text = "Редактор трассы"
        TreeNode14.ImageIndex = -2
        TreeNode14.Name = "Узел13"
        TreeNode14.SelectedImageIndex = -2
        TreeNode14.Text = "Механический расчет"
        TreeNode15.ImageIndex = -2
        TreeNode15.Name = "Узел15"
        TreeNode15.SelectedImageIndex = -2
        TreeNode15.Text = "Электрический расчет"
        TreeNode16.ImageIndex = -2
        TreeNode16.Name = "Узел16"
        TreeNode16.Text = "Предварительная спецификация"
        TreeNode17.Name = "Узел5"
        TreeNode17.Text = "Итоговая спецификация"
        TreeNode18.Name = "Узел12"
        TreeNode18.Text = "Расчеты"
        Me.TreeView.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode8, TreeNode12, TreeNode13, TreeNode18})
        Me.TreeView.Size = New System.Drawing.Size(250, 538)
        Me.TreeView.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Controls.Add(Me.TabPage12)
        Me.TabControl1.Controls.Add(Me.TabPage13)
        Me.TabControl1.Controls.Add(Me.TabPage14)
        Me.TabControl1.Controls.Add(Me.TabPage15)
        Me.TabControl1.Controls.Add(Me.TabPage16)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabControl1.ItemSize = New System.Drawing.Size(20, 18)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(630, 538)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage1.Controls.Add(Me.RichTextBox2)
        Me.TabPage1.Controls.Add(Me.Button14)
        Me.TabPage1.Controls.Add(Me.Button13)
        Me.TabPage1.Controls.Add(Me.Button12)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.RichTextBox1)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(622, 512)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "1"
        '
        'RichTextBox2
        '
        Me.RichTextBox2.BackColor = System.Drawing.Color.White
        Me.RichTextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox2.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox2.Location = New System.Drawing.Point(3, 147)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(612, 358)
        Me.RichTextBox2.TabIndex = 21
        Me.RichTextBox2.Text = resources.GetString("RichTextBox2.Text")
        '
        'Button14
        '
        Me.Button14.BackgroundImage = CType(resources.GetObject("Button14.BackgroundImage"), System.Drawing.Image)
        Me.Button14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button14.Location = New System.Drawing.Point(10, 110)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(22, 22)
        Me.Button14.TabIndex = 9
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.BackgroundImage = CType(resources.GetObject("Button13.BackgroundImage"), System.Drawing.Image)
        Me.Button13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button13.Location = New System.Drawing.Point(10, 80)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(22, 22)
        Me.Button13.TabIndex = 8
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.BackgroundImage = CType(resources.GetObject("Button12.BackgroundImage"), System.Drawing.Image)
        Me.Button12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12.Location = New System.Drawing.Point(10, 50)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(22, 22)
        Me.Button12.TabIndex = 7
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1.Location = New System.Drawing.Point(10, 20)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(22, 22)
        Me.Button1.TabIndex = 6
        Me.Button1.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox1.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox1.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(612, 144)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        Me.RichTextBox1.WordWrap = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.RichTextBox11)
        Me.TabPage2.Controls.Add(Me.Button15)
        Me.TabPage2.Controls.Add(Me.Button16)
        Me.TabPage2.Controls.Add(Me.Button18)
        Me.TabPage2.Controls.Add(Me.Button19)
        Me.TabPage2.Controls.Add(Me.RichTextBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(622, 512)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "2"
        '
        'RichTextBox11
        '
        Me.RichTextBox11.BackColor = System.Drawing.Color.White
        Me.RichTextBox11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox11.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox11.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox11.Location = New System.Drawing.Point(3, 148)
        Me.RichTextBox11.Name = "RichTextBox11"
        Me.RichTextBox11.ReadOnly = True
        Me.RichTextBox11.Size = New System.Drawing.Size(612, 357)
        Me.RichTextBox11.TabIndex = 20
        Me.RichTextBox11.Text = resources.GetString("RichTextBox11.Text")
        '
        'Button15
        '
        Me.Button15.BackgroundImage = CType(resources.GetObject("Button15.BackgroundImage"), System.Drawing.Image)
        Me.Button15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button15.Location = New System.Drawing.Point(20, 110)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(22, 22)
        Me.Button15.TabIndex = 19
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.BackgroundImage = CType(resources.GetObject("Button16.BackgroundImage"), System.Drawing.Image)
        Me.Button16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button16.Location = New System.Drawing.Point(20, 20)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(22, 22)
        Me.Button16.TabIndex = 18
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.BackgroundImage = CType(resources.GetObject("Button18.BackgroundImage"), System.Drawing.Image)
        Me.Button18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button18.Location = New System.Drawing.Point(20, 80)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(22, 22)
        Me.Button18.TabIndex = 16
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.BackgroundImage = CType(resources.GetObject("Button19.BackgroundImage"), System.Drawing.Image)
        Me.Button19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button19.Location = New System.Drawing.Point(20, 50)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(22, 22)
        Me.Button19.TabIndex = 15
        Me.Button19.UseVisualStyleBackColor = True
        '
        'RichTextBox3
        '
        Me.RichTextBox3.BackColor = System.Drawing.Color.White
        Me.RichTextBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox3.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox3.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.ReadOnly = True
        Me.RichTextBox3.Size = New System.Drawing.Size(612, 145)
        Me.RichTextBox3.TabIndex = 1
        Me.RichTextBox3.Text = resources.GetString("RichTextBox3.Text")
        Me.RichTextBox3.WordWrap = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage3.Controls.Add(Me.RichTextBox10)
        Me.TabPage3.Controls.Add(Me.Button7)
        Me.TabPage3.Controls.Add(Me.Button8)
        Me.TabPage3.Controls.Add(Me.Button9)
        Me.TabPage3.Controls.Add(Me.Button10)
        Me.TabPage3.Controls.Add(Me.Button11)
        Me.TabPage3.Controls.Add(Me.RichTextBox4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(622, 512)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "3"
        '
        'RichTextBox10
        '
        Me.RichTextBox10.BackColor = System.Drawing.Color.White
        Me.RichTextBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox10.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox10.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox10.Location = New System.Drawing.Point(3, 173)
        Me.RichTextBox10.Name = "RichTextBox10"
        Me.RichTextBox10.ReadOnly = True
        Me.RichTextBox10.Size = New System.Drawing.Size(612, 332)
        Me.RichTextBox10.TabIndex = 15
        Me.RichTextBox10.Text = resources.GetString("RichTextBox10.Text")
        '
        'Button7
        '
        Me.Button7.BackgroundImage = CType(resources.GetObject("Button7.BackgroundImage"), System.Drawing.Image)
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7.Location = New System.Drawing.Point(20, 140)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(22, 22)
        Me.Button7.TabIndex = 14
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.BackgroundImage = CType(resources.GetObject("Button8.BackgroundImage"), System.Drawing.Image)
        Me.Button8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button8.Location = New System.Drawing.Point(20, 20)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(22, 22)
        Me.Button8.TabIndex = 13
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.BackgroundImage = CType(resources.GetObject("Button9.BackgroundImage"), System.Drawing.Image)
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button9.Location = New System.Drawing.Point(20, 80)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(22, 22)
        Me.Button9.TabIndex = 12
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.BackgroundImage = CType(resources.GetObject("Button10.BackgroundImage"), System.Drawing.Image)
        Me.Button10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10.Location = New System.Drawing.Point(20, 110)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(22, 22)
        Me.Button10.TabIndex = 11
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.BackgroundImage = CType(resources.GetObject("Button11.BackgroundImage"), System.Drawing.Image)
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11.Location = New System.Drawing.Point(20, 50)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(22, 22)
        Me.Button11.TabIndex = 10
        Me.Button11.UseVisualStyleBackColor = True
        '
        'RichTextBox4
        '
        Me.RichTextBox4.BackColor = System.Drawing.Color.White
        Me.RichTextBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox4.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox4.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox4.Name = "RichTextBox4"
        Me.RichTextBox4.ReadOnly = True
        Me.RichTextBox4.Size = New System.Drawing.Size(612, 170)
        Me.RichTextBox4.TabIndex = 2
        Me.RichTextBox4.Text = resources.GetString("RichTextBox4.Text")
        Me.RichTextBox4.WordWrap = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.White
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage4.Controls.Add(Me.RichTextBox12)
        Me.TabPage4.Controls.Add(Me.Button17)
        Me.TabPage4.Controls.Add(Me.Button20)
        Me.TabPage4.Controls.Add(Me.Button21)
        Me.TabPage4.Controls.Add(Me.Button22)
        Me.TabPage4.Controls.Add(Me.Button23)
        Me.TabPage4.Controls.Add(Me.RichTextBox5)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(622, 512)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "4"
        '
        'RichTextBox12
        '
        Me.RichTextBox12.BackColor = System.Drawing.Color.White
        Me.RichTextBox12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox12.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox12.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox12.Location = New System.Drawing.Point(3, 173)
        Me.RichTextBox12.Name = "RichTextBox12"
        Me.RichTextBox12.ReadOnly = True
        Me.RichTextBox12.Size = New System.Drawing.Size(612, 332)
        Me.RichTextBox12.TabIndex = 20
        Me.RichTextBox12.Text = resources.GetString("RichTextBox12.Text")
        '
        'Button17
        '
        Me.Button17.BackgroundImage = CType(resources.GetObject("Button17.BackgroundImage"), System.Drawing.Image)
        Me.Button17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button17.Location = New System.Drawing.Point(20, 140)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(22, 22)
        Me.Button17.TabIndex = 19
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.BackgroundImage = CType(resources.GetObject("Button20.BackgroundImage"), System.Drawing.Image)
        Me.Button20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button20.Location = New System.Drawing.Point(20, 20)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(22, 22)
        Me.Button20.TabIndex = 18
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.BackgroundImage = CType(resources.GetObject("Button21.BackgroundImage"), System.Drawing.Image)
        Me.Button21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button21.Location = New System.Drawing.Point(20, 80)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(22, 22)
        Me.Button21.TabIndex = 17
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.BackgroundImage = CType(resources.GetObject("Button22.BackgroundImage"), System.Drawing.Image)
        Me.Button22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button22.Location = New System.Drawing.Point(20, 110)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(22, 22)
        Me.Button22.TabIndex = 16
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.BackgroundImage = CType(resources.GetObject("Button23.BackgroundImage"), System.Drawing.Image)
        Me.Button23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button23.Location = New System.Drawing.Point(20, 50)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(22, 22)
        Me.Button23.TabIndex = 15
        Me.Button23.UseVisualStyleBackColor = True
        '
        'RichTextBox5
        '
        Me.RichTextBox5.BackColor = System.Drawing.Color.White
        Me.RichTextBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox5.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox5.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox5.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox5.Name = "RichTextBox5"
        Me.RichTextBox5.ReadOnly = True
        Me.RichTextBox5.Size = New System.Drawing.Size(612, 170)
        Me.RichTextBox5.TabIndex = 2
        Me.RichTextBox5.Text = resources.GetString("RichTextBox5.Text")
        Me.RichTextBox5.WordWrap = False
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.White
        Me.TabPage5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage5.Controls.Add(Me.Button6)
        Me.TabPage5.Controls.Add(Me.Button5)
        Me.TabPage5.Controls.Add(Me.Button4)
        Me.TabPage5.Controls.Add(Me.Button3)
        Me.TabPage5.Controls.Add(Me.Button2)
        Me.TabPage5.Controls.Add(Me.RichTextBox9)
        Me.TabPage5.Controls.Add(Me.RichTextBox6)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(622, 512)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "5"
        '
        'Button6
        '
        Me.Button6.BackgroundImage = CType(resources.GetObject("Button6.BackgroundImage"), System.Drawing.Image)
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button6.Location = New System.Drawing.Point(20, 140)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(22, 22)
        Me.Button6.TabIndex = 9
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.BackgroundImage = CType(resources.GetObject("Button5.BackgroundImage"), System.Drawing.Image)
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button5.Location = New System.Drawing.Point(20, 110)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(22, 22)
        Me.Button5.TabIndex = 8
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4.Location = New System.Drawing.Point(20, 80)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(22, 22)
        Me.Button4.TabIndex = 7
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3.Location = New System.Drawing.Point(20, 50)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(22, 22)
        Me.Button3.TabIndex = 6
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2.Location = New System.Drawing.Point(20, 20)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(22, 22)
        Me.Button2.TabIndex = 5
        Me.Button2.UseVisualStyleBackColor = True
        '
        'RichTextBox9
        '
        Me.RichTextBox9.BackColor = System.Drawing.Color.White
        Me.RichTextBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox9.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox9.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox9.Location = New System.Drawing.Point(3, 173)
        Me.RichTextBox9.Name = "RichTextBox9"
        Me.RichTextBox9.ReadOnly = True
        Me.RichTextBox9.Size = New System.Drawing.Size(612, 332)
        Me.RichTextBox9.TabIndex = 4
        Me.RichTextBox9.Text = resources.GetString("RichTextBox9.Text")
        '
        'RichTextBox6
        '
        Me.RichTextBox6.BackColor = System.Drawing.Color.White
        Me.RichTextBox6.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox6.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox6.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox6.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox6.Name = "RichTextBox6"
        Me.RichTextBox6.ReadOnly = True
        Me.RichTextBox6.Size = New System.Drawing.Size(612, 170)
        Me.RichTextBox6.TabIndex = 2
        Me.RichTextBox6.Text = resources.GetString("RichTextBox6.Text")
        Me.RichTextBox6.WordWrap = False
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.White
        Me.TabPage6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage6.Controls.Add(Me.RichTextBox21)
        Me.TabPage6.Controls.Add(Me.Button37)
        Me.TabPage6.Controls.Add(Me.Button38)
        Me.TabPage6.Controls.Add(Me.Button39)
        Me.TabPage6.Controls.Add(Me.RichTextBox7)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(622, 512)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "6"
        '
        'RichTextBox21
        '
        Me.RichTextBox21.BackColor = System.Drawing.Color.White
        Me.RichTextBox21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox21.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox21.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox21.Location = New System.Drawing.Point(3, 123)
        Me.RichTextBox21.Name = "RichTextBox21"
        Me.RichTextBox21.ReadOnly = True
        Me.RichTextBox21.Size = New System.Drawing.Size(612, 382)
        Me.RichTextBox21.TabIndex = 32
        Me.RichTextBox21.Text = resources.GetString("RichTextBox21.Text")
        '
        'Button37
        '
        Me.Button37.BackgroundImage = CType(resources.GetObject("Button37.BackgroundImage"), System.Drawing.Image)
        Me.Button37.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button37.Location = New System.Drawing.Point(20, 20)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(22, 22)
        Me.Button37.TabIndex = 31
        Me.Button37.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.BackgroundImage = CType(resources.GetObject("Button38.BackgroundImage"), System.Drawing.Image)
        Me.Button38.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button38.Location = New System.Drawing.Point(20, 80)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(22, 22)
        Me.Button38.TabIndex = 30
        Me.Button38.UseVisualStyleBackColor = True
        '
        'Button39
        '
        Me.Button39.BackgroundImage = CType(resources.GetObject("Button39.BackgroundImage"), System.Drawing.Image)
        Me.Button39.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button39.Location = New System.Drawing.Point(20, 50)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(22, 22)
        Me.Button39.TabIndex = 29
        Me.Button39.UseVisualStyleBackColor = True
        '
        'RichTextBox7
        '
        Me.RichTextBox7.BackColor = System.Drawing.Color.White
        Me.RichTextBox7.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox7.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox7.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox7.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox7.Name = "RichTextBox7"
        Me.RichTextBox7.ReadOnly = True
        Me.RichTextBox7.Size = New System.Drawing.Size(612, 120)
        Me.RichTextBox7.TabIndex = 3
        Me.RichTextBox7.Text = "Основные команды:" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(9) & "- ЗАГРУЗИТЬ:" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(9) & "Загружает все опоры из а" &
    "ктивного файла в таблицу." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(9) & "- СОХРАНИТЬ:" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(9) & "Сохраняе" &
    "т все изменения таблицы в файл." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(9) & "- Обновление таблицы:" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(9) & "Обновляет выбранные опоры (загружает)."
        Me.RichTextBox7.WordWrap = False
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.White
        Me.TabPage7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage7.Controls.Add(Me.RichTextBox8)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(622, 512)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "7"
        '
        'RichTextBox8
        '
        Me.RichTextBox8.BackColor = System.Drawing.Color.White
        Me.RichTextBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox8.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox8.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox8.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox8.Name = "RichTextBox8"
        Me.RichTextBox8.ReadOnly = True
        Me.RichTextBox8.Size = New System.Drawing.Size(612, 502)
        Me.RichTextBox8.TabIndex = 4
        Me.RichTextBox8.Text = resources.GetString("RichTextBox8.Text")
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.White
        Me.TabPage8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage8.Controls.Add(Me.RichTextBox20)
        Me.TabPage8.Controls.Add(Me.RichTextBox13)
        Me.TabPage8.ForeColor = System.Drawing.Color.Black
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(622, 512)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "8"
        '
        'RichTextBox20
        '
        Me.RichTextBox20.BackColor = System.Drawing.Color.White
        Me.RichTextBox20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox20.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox20.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox20.Location = New System.Drawing.Point(3, 133)
        Me.RichTextBox20.Name = "RichTextBox20"
        Me.RichTextBox20.ReadOnly = True
        Me.RichTextBox20.Size = New System.Drawing.Size(612, 372)
        Me.RichTextBox20.TabIndex = 33
        Me.RichTextBox20.Text = resources.GetString("RichTextBox20.Text")
        '
        'RichTextBox13
        '
        Me.RichTextBox13.BackColor = System.Drawing.Color.White
        Me.RichTextBox13.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox13.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox13.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox13.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox13.Name = "RichTextBox13"
        Me.RichTextBox13.ReadOnly = True
        Me.RichTextBox13.Size = New System.Drawing.Size(612, 130)
        Me.RichTextBox13.TabIndex = 5
        Me.RichTextBox13.Text = "Трасса:"
        Me.RichTextBox13.Visible = False
        Me.RichTextBox13.WordWrap = False
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.White
        Me.TabPage9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage9.Controls.Add(Me.Button24)
        Me.TabPage9.Controls.Add(Me.Button25)
        Me.TabPage9.Controls.Add(Me.Button26)
        Me.TabPage9.Controls.Add(Me.Button27)
        Me.TabPage9.Controls.Add(Me.Button28)
        Me.TabPage9.Controls.Add(Me.RichTextBox17)
        Me.TabPage9.Controls.Add(Me.RichTextBox14)
        Me.TabPage9.ForeColor = System.Drawing.Color.Black
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(622, 512)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "9"
        '
        'Button24
        '
        Me.Button24.BackgroundImage = CType(resources.GetObject("Button24.BackgroundImage"), System.Drawing.Image)
        Me.Button24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button24.Location = New System.Drawing.Point(20, 138)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(22, 22)
        Me.Button24.TabIndex = 26
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.BackgroundImage = CType(resources.GetObject("Button25.BackgroundImage"), System.Drawing.Image)
        Me.Button25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button25.Location = New System.Drawing.Point(20, 20)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(22, 22)
        Me.Button25.TabIndex = 25
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.BackgroundImage = CType(resources.GetObject("Button26.BackgroundImage"), System.Drawing.Image)
        Me.Button26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button26.Location = New System.Drawing.Point(20, 80)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(22, 22)
        Me.Button26.TabIndex = 24
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.BackgroundImage = CType(resources.GetObject("Button27.BackgroundImage"), System.Drawing.Image)
        Me.Button27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button27.Location = New System.Drawing.Point(20, 108)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(22, 22)
        Me.Button27.TabIndex = 23
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.BackgroundImage = CType(resources.GetObject("Button28.BackgroundImage"), System.Drawing.Image)
        Me.Button28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button28.Location = New System.Drawing.Point(20, 50)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(22, 22)
        Me.Button28.TabIndex = 22
        Me.Button28.UseVisualStyleBackColor = True
        '
        'RichTextBox17
        '
        Me.RichTextBox17.BackColor = System.Drawing.Color.White
        Me.RichTextBox17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox17.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox17.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox17.Location = New System.Drawing.Point(3, 173)
        Me.RichTextBox17.Name = "RichTextBox17"
        Me.RichTextBox17.ReadOnly = True
        Me.RichTextBox17.Size = New System.Drawing.Size(612, 332)
        Me.RichTextBox17.TabIndex = 21
        Me.RichTextBox17.Text = resources.GetString("RichTextBox17.Text")
        '
        'RichTextBox14
        '
        Me.RichTextBox14.BackColor = System.Drawing.Color.White
        Me.RichTextBox14.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox14.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox14.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox14.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox14.Name = "RichTextBox14"
        Me.RichTextBox14.ReadOnly = True
        Me.RichTextBox14.Size = New System.Drawing.Size(612, 170)
        Me.RichTextBox14.TabIndex = 6
        Me.RichTextBox14.Text = resources.GetString("RichTextBox14.Text")
        Me.RichTextBox14.WordWrap = False
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.Color.White
        Me.TabPage10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage10.Controls.Add(Me.RichTextBox18)
        Me.TabPage10.Controls.Add(Me.Button29)
        Me.TabPage10.Controls.Add(Me.Button30)
        Me.TabPage10.Controls.Add(Me.Button31)
        Me.TabPage10.Controls.Add(Me.RichTextBox15)
        Me.TabPage10.ForeColor = System.Drawing.Color.Black
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(622, 512)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "10"
        '
        'RichTextBox18
        '
        Me.RichTextBox18.BackColor = System.Drawing.Color.White
        Me.RichTextBox18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox18.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox18.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox18.Location = New System.Drawing.Point(3, 123)
        Me.RichTextBox18.Name = "RichTextBox18"
        Me.RichTextBox18.ReadOnly = True
        Me.RichTextBox18.Size = New System.Drawing.Size(612, 382)
        Me.RichTextBox18.TabIndex = 29
        Me.RichTextBox18.Text = resources.GetString("RichTextBox18.Text")
        '
        'Button29
        '
        Me.Button29.BackgroundImage = CType(resources.GetObject("Button29.BackgroundImage"), System.Drawing.Image)
        Me.Button29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button29.Location = New System.Drawing.Point(20, 20)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(22, 22)
        Me.Button29.TabIndex = 28
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.BackgroundImage = CType(resources.GetObject("Button30.BackgroundImage"), System.Drawing.Image)
        Me.Button30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button30.Location = New System.Drawing.Point(20, 80)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(22, 22)
        Me.Button30.TabIndex = 27
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.BackgroundImage = CType(resources.GetObject("Button31.BackgroundImage"), System.Drawing.Image)
        Me.Button31.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button31.Location = New System.Drawing.Point(20, 50)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(22, 22)
        Me.Button31.TabIndex = 26
        Me.Button31.UseVisualStyleBackColor = True
        '
        'RichTextBox15
        '
        Me.RichTextBox15.BackColor = System.Drawing.Color.White
        Me.RichTextBox15.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox15.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox15.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox15.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox15.Name = "RichTextBox15"
        Me.RichTextBox15.ReadOnly = True
        Me.RichTextBox15.Size = New System.Drawing.Size(612, 120)
        Me.RichTextBox15.TabIndex = 7
        Me.RichTextBox15.Text = resources.GetString("RichTextBox15.Text")
        Me.RichTextBox15.WordWrap = False
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.Color.White
        Me.TabPage11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage11.Controls.Add(Me.RichTextBox19)
        Me.TabPage11.Controls.Add(Me.Button32)
        Me.TabPage11.Controls.Add(Me.Button33)
        Me.TabPage11.Controls.Add(Me.Button34)
        Me.TabPage11.Controls.Add(Me.Button35)
        Me.TabPage11.Controls.Add(Me.Button36)
        Me.TabPage11.Controls.Add(Me.RichTextBox16)
        Me.TabPage11.ForeColor = System.Drawing.Color.Black
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(622, 512)
        Me.TabPage11.TabIndex = 10
        Me.TabPage11.Text = "11"
        '
        'RichTextBox19
        '
        Me.RichTextBox19.BackColor = System.Drawing.Color.White
        Me.RichTextBox19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox19.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox19.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox19.Location = New System.Drawing.Point(3, 173)
        Me.RichTextBox19.Name = "RichTextBox19"
        Me.RichTextBox19.ReadOnly = True
        Me.RichTextBox19.Size = New System.Drawing.Size(612, 332)
        Me.RichTextBox19.TabIndex = 32
        Me.RichTextBox19.Text = resources.GetString("RichTextBox19.Text")
        '
        'Button32
        '
        Me.Button32.BackColor = System.Drawing.Color.Green
        Me.Button32.BackgroundImage = CType(resources.GetObject("Button32.BackgroundImage"), System.Drawing.Image)
        Me.Button32.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button32.Location = New System.Drawing.Point(20, 138)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(22, 22)
        Me.Button32.TabIndex = 31
        Me.Button32.UseVisualStyleBackColor = False
        '
        'Button33
        '
        Me.Button33.BackColor = System.Drawing.Color.Green
        Me.Button33.BackgroundImage = CType(resources.GetObject("Button33.BackgroundImage"), System.Drawing.Image)
        Me.Button33.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button33.Location = New System.Drawing.Point(20, 20)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(22, 22)
        Me.Button33.TabIndex = 30
        Me.Button33.UseVisualStyleBackColor = False
        '
        'Button34
        '
        Me.Button34.BackColor = System.Drawing.Color.Green
        Me.Button34.BackgroundImage = CType(resources.GetObject("Button34.BackgroundImage"), System.Drawing.Image)
        Me.Button34.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button34.Location = New System.Drawing.Point(20, 80)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(22, 22)
        Me.Button34.TabIndex = 29
        Me.Button34.UseVisualStyleBackColor = False
        '
        'Button35
        '
        Me.Button35.BackColor = System.Drawing.Color.Yellow
        Me.Button35.BackgroundImage = CType(resources.GetObject("Button35.BackgroundImage"), System.Drawing.Image)
        Me.Button35.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button35.Location = New System.Drawing.Point(20, 108)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(22, 22)
        Me.Button35.TabIndex = 28
        Me.Button35.UseVisualStyleBackColor = False
        '
        'Button36
        '
        Me.Button36.BackColor = System.Drawing.Color.Green
        Me.Button36.BackgroundImage = CType(resources.GetObject("Button36.BackgroundImage"), System.Drawing.Image)
        Me.Button36.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button36.Location = New System.Drawing.Point(20, 50)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(22, 22)
        Me.Button36.TabIndex = 27
        Me.Button36.UseVisualStyleBackColor = False
        '
        'RichTextBox16
        '
        Me.RichTextBox16.BackColor = System.Drawing.Color.White
        Me.RichTextBox16.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox16.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox16.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox16.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox16.Name = "RichTextBox16"
        Me.RichTextBox16.ReadOnly = True
        Me.RichTextBox16.Size = New System.Drawing.Size(612, 170)
        Me.RichTextBox16.TabIndex = 8
        Me.RichTextBox16.Text = resources.GetString("RichTextBox16.Text")
        Me.RichTextBox16.WordWrap = False
        '
        'TabPage12
        '
        Me.TabPage12.BackColor = System.Drawing.Color.White
        Me.TabPage12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage12.Controls.Add(Me.RichTextBox22)
        Me.TabPage12.ForeColor = System.Drawing.Color.Black
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(622, 512)
        Me.TabPage12.TabIndex = 11
        Me.TabPage12.Text = "12"
        '
        'RichTextBox22
        '
        Me.RichTextBox22.BackColor = System.Drawing.Color.White
        Me.RichTextBox22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox22.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox22.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox22.Name = "RichTextBox22"
        Me.RichTextBox22.ReadOnly = True
        Me.RichTextBox22.Size = New System.Drawing.Size(612, 502)
        Me.RichTextBox22.TabIndex = 5
        Me.RichTextBox22.Text = resources.GetString("RichTextBox22.Text")
        '
        'TabPage13
        '
        Me.TabPage13.BackColor = System.Drawing.Color.White
        Me.TabPage13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage13.Controls.Add(Me.RichTextBox25)
        Me.TabPage13.Controls.Add(Me.Button44)
        Me.TabPage13.Controls.Add(Me.Button43)
        Me.TabPage13.Controls.Add(Me.Button42)
        Me.TabPage13.Controls.Add(Me.Button40)
        Me.TabPage13.Controls.Add(Me.Button41)
        Me.TabPage13.Controls.Add(Me.RichTextBox23)
        Me.TabPage13.ForeColor = System.Drawing.Color.Black
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage13.Size = New System.Drawing.Size(622, 512)
        Me.TabPage13.TabIndex = 12
        Me.TabPage13.Text = "13"
        '
        'RichTextBox25
        '
        Me.RichTextBox25.BackColor = System.Drawing.Color.White
        Me.RichTextBox25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox25.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox25.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox25.Location = New System.Drawing.Point(3, 173)
        Me.RichTextBox25.Name = "RichTextBox25"
        Me.RichTextBox25.ReadOnly = True
        Me.RichTextBox25.Size = New System.Drawing.Size(612, 332)
        Me.RichTextBox25.TabIndex = 35
        Me.RichTextBox25.Text = resources.GetString("RichTextBox25.Text")
        '
        'Button44
        '
        Me.Button44.BackgroundImage = CType(resources.GetObject("Button44.BackgroundImage"), System.Drawing.Image)
        Me.Button44.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button44.Location = New System.Drawing.Point(20, 140)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(22, 22)
        Me.Button44.TabIndex = 34
        Me.Button44.UseVisualStyleBackColor = True
        '
        'Button43
        '
        Me.Button43.BackgroundImage = CType(resources.GetObject("Button43.BackgroundImage"), System.Drawing.Image)
        Me.Button43.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button43.Location = New System.Drawing.Point(20, 110)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(22, 22)
        Me.Button43.TabIndex = 33
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.BackColor = System.Drawing.Color.Yellow
        Me.Button42.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button42.Location = New System.Drawing.Point(20, 50)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(90, 22)
        Me.Button42.TabIndex = 32
        Me.Button42.Text = "ДОБАВИТЬ"
        Me.Button42.UseVisualStyleBackColor = False
        '
        'Button40
        '
        Me.Button40.BackColor = System.Drawing.Color.Yellow
        Me.Button40.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button40.Location = New System.Drawing.Point(20, 20)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(90, 22)
        Me.Button40.TabIndex = 31
        Me.Button40.Text = "РАСЧЕТ"
        Me.Button40.UseVisualStyleBackColor = False
        '
        'Button41
        '
        Me.Button41.BackgroundImage = CType(resources.GetObject("Button41.BackgroundImage"), System.Drawing.Image)
        Me.Button41.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button41.Location = New System.Drawing.Point(20, 80)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(22, 22)
        Me.Button41.TabIndex = 30
        Me.Button41.UseVisualStyleBackColor = True
        '
        'RichTextBox23
        '
        Me.RichTextBox23.BackColor = System.Drawing.Color.White
        Me.RichTextBox23.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox23.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox23.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox23.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox23.Name = "RichTextBox23"
        Me.RichTextBox23.ReadOnly = True
        Me.RichTextBox23.Size = New System.Drawing.Size(612, 170)
        Me.RichTextBox23.TabIndex = 6
        Me.RichTextBox23.Text = resources.GetString("RichTextBox23.Text")
        Me.RichTextBox23.WordWrap = False
        '
        'TabPage14
        '
        Me.TabPage14.BackColor = System.Drawing.Color.White
        Me.TabPage14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage14.Controls.Add(Me.RichTextBox26)
        Me.TabPage14.Controls.Add(Me.Button45)
        Me.TabPage14.Controls.Add(Me.Button46)
        Me.TabPage14.Controls.Add(Me.Button48)
        Me.TabPage14.Controls.Add(Me.Button49)
        Me.TabPage14.Controls.Add(Me.RichTextBox24)
        Me.TabPage14.ForeColor = System.Drawing.Color.Black
        Me.TabPage14.Location = New System.Drawing.Point(4, 22)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage14.Size = New System.Drawing.Size(622, 512)
        Me.TabPage14.TabIndex = 13
        Me.TabPage14.Text = "14"
        '
        'RichTextBox26
        '
        Me.RichTextBox26.BackColor = System.Drawing.Color.White
        Me.RichTextBox26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox26.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox26.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox26.Location = New System.Drawing.Point(3, 148)
        Me.RichTextBox26.Name = "RichTextBox26"
        Me.RichTextBox26.ReadOnly = True
        Me.RichTextBox26.Size = New System.Drawing.Size(612, 357)
        Me.RichTextBox26.TabIndex = 40
        Me.RichTextBox26.Text = resources.GetString("RichTextBox26.Text")
        '
        'Button45
        '
        Me.Button45.BackgroundImage = CType(resources.GetObject("Button45.BackgroundImage"), System.Drawing.Image)
        Me.Button45.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button45.Location = New System.Drawing.Point(20, 115)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(22, 22)
        Me.Button45.TabIndex = 39
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Button46
        '
        Me.Button46.BackgroundImage = CType(resources.GetObject("Button46.BackgroundImage"), System.Drawing.Image)
        Me.Button46.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button46.Location = New System.Drawing.Point(20, 85)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(22, 22)
        Me.Button46.TabIndex = 38
        Me.Button46.UseVisualStyleBackColor = True
        '
        'Button48
        '
        Me.Button48.BackColor = System.Drawing.Color.Yellow
        Me.Button48.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button48.Location = New System.Drawing.Point(20, 20)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(90, 22)
        Me.Button48.TabIndex = 36
        Me.Button48.Text = "РАСЧЕТ"
        Me.Button48.UseVisualStyleBackColor = False
        '
        'Button49
        '
        Me.Button49.BackgroundImage = CType(resources.GetObject("Button49.BackgroundImage"), System.Drawing.Image)
        Me.Button49.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button49.Location = New System.Drawing.Point(20, 55)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(22, 22)
        Me.Button49.TabIndex = 35
        Me.Button49.UseVisualStyleBackColor = True
        '
        'RichTextBox24
        '
        Me.RichTextBox24.BackColor = System.Drawing.Color.White
        Me.RichTextBox24.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox24.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox24.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox24.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox24.Name = "RichTextBox24"
        Me.RichTextBox24.ReadOnly = True
        Me.RichTextBox24.Size = New System.Drawing.Size(612, 145)
        Me.RichTextBox24.TabIndex = 7
        Me.RichTextBox24.Text = resources.GetString("RichTextBox24.Text")
        Me.RichTextBox24.WordWrap = False
        '
        'TabPage15
        '
        Me.TabPage15.BackColor = System.Drawing.Color.White
        Me.TabPage15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage15.Controls.Add(Me.RichTextBox28)
        Me.TabPage15.Controls.Add(Me.Button47)
        Me.TabPage15.Controls.Add(Me.Button50)
        Me.TabPage15.Controls.Add(Me.Button51)
        Me.TabPage15.Controls.Add(Me.Button52)
        Me.TabPage15.Controls.Add(Me.Button53)
        Me.TabPage15.Controls.Add(Me.RichTextBox27)
        Me.TabPage15.ForeColor = System.Drawing.Color.Black
        Me.TabPage15.Location = New System.Drawing.Point(4, 22)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage15.Size = New System.Drawing.Size(622, 512)
        Me.TabPage15.TabIndex = 14
        Me.TabPage15.Text = "15"
        '
        'RichTextBox28
        '
        Me.RichTextBox28.BackColor = System.Drawing.Color.White
        Me.RichTextBox28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox28.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox28.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox28.Location = New System.Drawing.Point(3, 173)
        Me.RichTextBox28.Name = "RichTextBox28"
        Me.RichTextBox28.ReadOnly = True
        Me.RichTextBox28.Size = New System.Drawing.Size(612, 332)
        Me.RichTextBox28.TabIndex = 41
        Me.RichTextBox28.Text = resources.GetString("RichTextBox28.Text")
        '
        'Button47
        '
        Me.Button47.BackgroundImage = CType(resources.GetObject("Button47.BackgroundImage"), System.Drawing.Image)
        Me.Button47.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button47.Location = New System.Drawing.Point(20, 140)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(22, 22)
        Me.Button47.TabIndex = 39
        Me.Button47.UseVisualStyleBackColor = True
        '
        'Button50
        '
        Me.Button50.BackgroundImage = CType(resources.GetObject("Button50.BackgroundImage"), System.Drawing.Image)
        Me.Button50.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button50.Location = New System.Drawing.Point(20, 110)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(22, 22)
        Me.Button50.TabIndex = 38
        Me.Button50.UseVisualStyleBackColor = True
        '
        'Button51
        '
        Me.Button51.BackColor = System.Drawing.Color.Yellow
        Me.Button51.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button51.Location = New System.Drawing.Point(20, 50)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(100, 22)
        Me.Button51.TabIndex = 37
        Me.Button51.Text = "РАСЧЕТ"
        Me.Button51.UseVisualStyleBackColor = False
        '
        'Button52
        '
        Me.Button52.BackColor = System.Drawing.Color.Yellow
        Me.Button52.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button52.Location = New System.Drawing.Point(20, 20)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(100, 22)
        Me.Button52.TabIndex = 36
        Me.Button52.Text = "ЗАПОЛНИТЬ"
        Me.Button52.UseVisualStyleBackColor = False
        '
        'Button53
        '
        Me.Button53.BackgroundImage = CType(resources.GetObject("Button53.BackgroundImage"), System.Drawing.Image)
        Me.Button53.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button53.Location = New System.Drawing.Point(20, 80)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(22, 22)
        Me.Button53.TabIndex = 35
        Me.Button53.UseVisualStyleBackColor = True
        '
        'RichTextBox27
        '
        Me.RichTextBox27.BackColor = System.Drawing.Color.White
        Me.RichTextBox27.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox27.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RichTextBox27.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox27.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox27.Name = "RichTextBox27"
        Me.RichTextBox27.ReadOnly = True
        Me.RichTextBox27.Size = New System.Drawing.Size(612, 170)
        Me.RichTextBox27.TabIndex = 7
        Me.RichTextBox27.Text = resources.GetString("RichTextBox27.Text")
        Me.RichTextBox27.WordWrap = False
        '
        'TabPage16
        '
        Me.TabPage16.BackColor = System.Drawing.Color.White
        Me.TabPage16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage16.ForeColor = System.Drawing.Color.Black
        Me.TabPage16.Location = New System.Drawing.Point(4, 22)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage16.Size = New System.Drawing.Size(622, 512)
        Me.TabPage16.TabIndex = 15
        Me.TabPage16.Text = "16"
        '
        'Explorer1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(884, 562)
        Me.Controls.Add(Me.ToolStripContainer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Explorer1"
        Me.Text = "Справка"
        Me.TopMost = True
        Me.ToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer.ResumeLayout(False)
        Me.ToolStripContainer.PerformLayout()
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage15.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents RichTextBox3 As RichTextBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents RichTextBox4 As RichTextBox
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents RichTextBox5 As RichTextBox
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents RichTextBox6 As RichTextBox
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents RichTextBox7 As RichTextBox
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents RichTextBox8 As RichTextBox
    Friend WithEvents Button5 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents RichTextBox9 As RichTextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents RichTextBox10 As RichTextBox
    Friend WithEvents Button12 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents RichTextBox11 As RichTextBox
    Friend WithEvents Button15 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents Button19 As Button
    Friend WithEvents RichTextBox12 As RichTextBox
    Friend WithEvents Button17 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents Button21 As Button
    Friend WithEvents Button22 As Button
    Friend WithEvents Button23 As Button
    Friend WithEvents RichTextBox2 As RichTextBox
    Friend WithEvents TabPage8 As TabPage
    Friend WithEvents RichTextBox13 As RichTextBox
    Friend WithEvents TabPage9 As TabPage
    Friend WithEvents RichTextBox14 As RichTextBox
    Friend WithEvents TabPage10 As TabPage
    Friend WithEvents RichTextBox15 As RichTextBox
    Friend WithEvents TabPage11 As TabPage
    Friend WithEvents RichTextBox16 As RichTextBox
    Friend WithEvents Button24 As Button
    Friend WithEvents Button25 As Button
    Friend WithEvents Button26 As Button
    Friend WithEvents Button27 As Button
    Friend WithEvents Button28 As Button
    Friend WithEvents RichTextBox17 As RichTextBox
    Friend WithEvents RichTextBox18 As RichTextBox
    Friend WithEvents Button29 As Button
    Friend WithEvents Button30 As Button
    Friend WithEvents Button31 As Button
    Friend WithEvents Button32 As Button
    Friend WithEvents Button33 As Button
    Friend WithEvents Button34 As Button
    Friend WithEvents Button35 As Button
    Friend WithEvents Button36 As Button
    Friend WithEvents RichTextBox19 As RichTextBox
    Friend WithEvents RichTextBox20 As RichTextBox
    Friend WithEvents RichTextBox21 As RichTextBox
    Friend WithEvents Button37 As Button
    Friend WithEvents Button38 As Button
    Friend WithEvents Button39 As Button
    Friend WithEvents TabPage12 As TabPage
    Friend WithEvents RichTextBox22 As RichTextBox
    Friend WithEvents TabPage13 As TabPage
    Friend WithEvents RichTextBox23 As RichTextBox
    Friend WithEvents TabPage14 As TabPage
    Friend WithEvents RichTextBox24 As RichTextBox
    Friend WithEvents Button44 As Button
    Friend WithEvents Button43 As Button
    Friend WithEvents Button42 As Button
    Friend WithEvents Button40 As Button
    Friend WithEvents Button41 As Button
    Friend WithEvents RichTextBox25 As RichTextBox
    Friend WithEvents RichTextBox26 As RichTextBox
    Friend WithEvents Button45 As Button
    Friend WithEvents Button46 As Button
    Friend WithEvents Button48 As Button
    Friend WithEvents Button49 As Button
    Friend WithEvents TabPage15 As TabPage
    Friend WithEvents TabPage16 As TabPage
    Friend WithEvents RichTextBox28 As RichTextBox
    Friend WithEvents Button47 As Button
    Friend WithEvents Button50 As Button
    Friend WithEvents Button51 As Button
    Friend WithEvents Button52 As Button
    Friend WithEvents Button53 As Button
    Friend WithEvents RichTextBox27 As RichTextBox
End Class
